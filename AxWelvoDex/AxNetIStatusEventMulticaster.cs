/*
 * Receives status-update callbacks through _INetIStatusEvents and forwards each to the owning
 * AxNetIStatus, which raises it as a .NET event.
 */
namespace AxWelvoDex
{
    using WelvoDex;

    public class AxNetIStatusEventMulticaster : _INetIStatusEvents
    {
        private AxNetIStatus parent;

        public AxNetIStatusEventMulticaster(AxNetIStatus parent)
        {
            this.parent = parent;
        }

        public virtual void OnUpdateStatus(int nRunStatus)
        {
            // Passes the wrapper as sender, not this sink.
            parent.RaiseOnOnUpdateStatus(parent, new _INetIStatusEvents_OnUpdateStatusEvent(nRunStatus));
        }
    }

    public delegate void _INetIStatusEvents_OnUpdateStatusEventHandler(object sender, _INetIStatusEvents_OnUpdateStatusEvent e);
}
