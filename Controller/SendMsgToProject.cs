using System;
using System.Windows.Forms;

namespace Controller
{
	/// <summary>
	/// Posts window messages. There is no user32 here, so a message reaches a window of this
	/// program: the control that owns the handle gets it in its WndProc, on its own thread.
	/// </summary>
	public class SendMsgToProject
	{
		private IntPtr prjWinHandle = IntPtr.Zero;

		/// <summary>
		/// The DAC application's window, as given on the command line.
		/// </summary>
		public IntPtr PrjWinHandle { get { return prjWinHandle; } set { prjWinHandle = value; } }

		/// <summary>
		/// Queues the message and returns at once; false when no window of this program has the
		/// handle.
		/// </summary>
		public static bool PostMessage(IntPtr hWnd, int msg, int wParam, int lParam)
		{
			Control target = Control.FromHandle(hWnd);
			if (target == null)
				return false;
			Message m = Message.Create(hWnd, msg, new IntPtr(wParam), new IntPtr(lParam));
			target.BeginInvoke(new MethodInvoker(delegate { target.WindowTarget.OnMessage(ref m); }));
			return true;
		}
	}
}
