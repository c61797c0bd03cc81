/*
 * ClassInterfaceType.None lets COM reach this sink only through _INetICmdEvents; m_dwCookie starts
 * at zero.
 */
namespace WelvoDex
{
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public sealed class _INetICmdEvents_SinkHelper : _INetICmdEvents
	{
		public int m_dwCookie;

		internal _INetICmdEvents_SinkHelper()
		{
			m_dwCookie = 0;
		}
	}
}
