/*
 * Defines the status delegate type and a sink, seen by COM only through _INetIStatusEvents, that
 * forwards each OnUpdateStatus call to its delegate and ignores the call when none is set.
 * m_dwCookie holds the Advise cookie and is 0 until the provider sets it.
 */
namespace WelvoDex
{
	public delegate void _INetIStatusEvents_OnUpdateStatusEventHandler(int nRunStatus);

    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public sealed class _INetIStatusEvents_SinkHelper : _INetIStatusEvents
	{
		public _INetIStatusEvents_OnUpdateStatusEventHandler m_OnUpdateStatusDelegate;
		public int m_dwCookie;

		#region _INetIStatusEvents Members

		public void OnUpdateStatus(int nRunStatus)
		{
			if (m_OnUpdateStatusDelegate != null)
				m_OnUpdateStatusDelegate(nRunStatus);
		}
		#endregion

		internal _INetIStatusEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnUpdateStatusDelegate = null;
		}
	}
}
