/*
 * Lists project modes with fixed numbers: RT_MPS_ modes from 0 to 13, four _ADV variants, and VCS_
 * modes from 50 to 62.
 */
namespace WelvoDex
{
	public enum ENUM_PRJMODE
	{
		RT_MPS_NONE = 0,
		RT_MPS_FFT = 1,
		RT_MPS_EDR = 2,
		RT_MPS_ORDER = 3,
		RT_MPS_SWEPTSINE = 4,
		RT_MPS_STEPSINE = 5,
		RT_MPS_OCTAVE = 6,
		RT_MPS_LOGSPEC = 7,
		RT_MPS_LONGCAPT = 8,
		RT_MPS_DISKCAPT = 9,
		RT_MPS_WAVELET = 10,
		RT_MPS_MDA = 11,
		RT_MPS_DISK_THROUGHPUT = 12,
		RT_MPS_MDS = 13,
		/// <summary>
		/// Each _ADV value is its base mode plus 20: RT_MPS_FFT is 1 and RT_MPS_FFT_ADV is 21, and
		/// RT_MPS_MDA 11 gives RT_MPS_MDA_ADV 31.
		/// </summary>
		RT_MPS_FFT_ADV = 21,
		RT_MPS_EDR_ADV = 22,
		RT_MPS_OCTAVE_ADV = 26,
		RT_MPS_MDA_ADV = 31,
		VCS_SHOCK_SYSTEM = 50,
		VCS_RANDOM_SYSTEM = 51,
		VCS_SINE_SYSTEM = 52,
		VCS_SPS_SYSTEM = 53,
		VCS_NONE_SYSTEM = 54,
		VCS_ROR_SYSTEM = 55,
		VCS_SOR_SYSTEM = 56,
		VCS_SROR_SYSTEM = 57,
		VCS_RSS_SYSTEM = 58,
		VCS_TTH_SYSTEM = 59,
		VCS_RSTD_SYSTEM = 60,
		VCS_MPS_SYSTEM = 61,
		VCS_LTH_SYSTEM = 62,
	}
}
