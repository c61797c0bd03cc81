/*
 * Keeps the container for command events; the constructor only casts and stores it, and Init looks
 * up the connection point for a fixed interface identifier and starts an empty sink list. Dispose
 * runs Finalize and then tells the runtime not to run the finalizer again.
 */
namespace WelvoDex
{
	using System.Runtime.InteropServices;
	using System.Collections;
    using System;

	internal sealed partial class _INetICmdEvents_EventProvider : _INetICmdEvents_Event, IDisposable
	{
		private UCOMIConnectionPointContainer	m_ConnectionPointContainer;
		private ArrayList						m_aEventSinkHelpers;
		private UCOMIConnectionPoint			m_ConnectionPoint;

		private void Init()
		{
			UCOMIConnectionPoint			tmp = null;
			Guid							tmpGuid = new Guid(new byte[] { 0x83, 0xd1, 0x3c, 0x55, 0x42, 0xd2, 0xd3, 0x11, 0x8f, 0x99, 0x52, 0x54, 0xab, 0x16, 0x32, 0x13 });

			m_ConnectionPointContainer.FindConnectionPoint(ref tmpGuid, out tmp);
			m_ConnectionPoint = tmp;

			m_aEventSinkHelpers = new ArrayList();
		}

		#region IDisposable Members

		public _INetICmdEvents_EventProvider(object container)
		{
			this.m_ConnectionPointContainer = (UCOMIConnectionPointContainer)container;
		}
	
		public void Dispose()
		{
			Finalize();
			GC.SuppressFinalize(this);
		}
		#endregion
	}
}
