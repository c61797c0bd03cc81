namespace WelvoDex
{
	/// <summary>
	/// The hardware type GetHardwareType returns.
	/// </summary>
	public enum HARD_TYPE
	{
		LASER = 0,
		SPECTRA_BOOK = 1,
		COMET = 2,
		PHOTON = 3,
		FOCUS = 4,
		SIMULATION = 5,
		LASER_USB = 6,
		COMET_USB = 7,
	}
}
