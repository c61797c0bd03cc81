/*
 * Defines one delegate type per signal event and a sink that COM calls through _INetISignalEvents.
 * Each event method forwards its arguments to the matching delegate when one is set and otherwise
 * does nothing. The provider sets one delegate field per sink, so each sink answers only the event
 * it was added for.
 */
namespace WelvoDex
{
	public delegate void _INetISignalEvents_OnProjectMsgEventHandler(int nParam1, int nParam2);

	public delegate void _INetISignalEvents_OnAllocSignalReadyEventHandler(int nSigNum);

	public delegate void _INetISignalEvents_OnUpdateSignalEventHandler(int num);

    /// <summary>
    /// ClassInterfaceType.None leaves COM only the implemented event interface to call.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
	public sealed class _INetISignalEvents_SinkHelper : _INetISignalEvents
	{
		public _INetISignalEvents_OnProjectMsgEventHandler m_OnProjectMsgDelegate;
		public _INetISignalEvents_OnAllocSignalReadyEventHandler m_OnAllocSignalReadyDelegate;
		public _INetISignalEvents_OnUpdateSignalEventHandler m_OnUpdateSignalDelegate;

		/// <summary>
		/// Cookie from Advise, kept so the provider can Unadvise this sink; 0 until the provider
		/// sets it.
		/// </summary>
		public int m_dwCookie;

		#region _INetISignalEvents Members

		public void OnProjectMsg(int nParam1, int nParam2)
		{
			if (m_OnProjectMsgDelegate != null)
				m_OnProjectMsgDelegate(nParam1, nParam2);
		}

		public void OnAllocSignalReady(int nSigNum)
		{
			if (m_OnAllocSignalReadyDelegate != null)
				m_OnAllocSignalReadyDelegate(nSigNum);
		}

		public void OnUpdateSignal(int num)
		{
			if (m_OnUpdateSignalDelegate != null)
				m_OnUpdateSignalDelegate(num);
		}
		#endregion
	
		internal _INetISignalEvents_SinkHelper()
		{
			m_dwCookie = 0;
			m_OnProjectMsgDelegate = null;
			m_OnAllocSignalReadyDelegate = null;
			m_OnUpdateSignalDelegate = null;
		}
	}
}
