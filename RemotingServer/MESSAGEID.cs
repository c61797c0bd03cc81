#region Using directives

using System.Windows.Forms;
	
#endregion

namespace RemotingServer
{
	#region Enumeration definition

	/// <summary>
	/// 訊息id
	/// </summary>
	public enum MESSAGEID
	{
		/// <summary>
		/// 控制
		/// </summary>
		COMMAND		= 100,
		/// <summary>
		/// 通知
		/// </summary>
		NOTIFY		= 101,
		/// <summary>
		/// 連線中
		/// </summary>
		PING		= 102
	}
	#endregion
}
