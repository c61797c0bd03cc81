/*
 * Declares handler signatures for three signal events, each taking a sender and that event's own
 * argument type.
 */
namespace AxWelvoDex {
    public delegate void _INetISignalEvents_OnAllocSignalReadyEventHandler(object sender, _INetISignalEvents_OnAllocSignalReadyEvent e);

    public delegate void _INetISignalEvents_OnProjectMsgEventHandler(object sender, _INetISignalEvents_OnProjectMsgEvent e);

    public delegate void _INetISignalEvents_OnUpdateSignalEventHandler(object sender, _INetISignalEvents_OnUpdateSignalEvent e);
}
