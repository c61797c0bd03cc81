#region Using directives

using System.Runtime.Remoting;
using System.Xml.Serialization;

#endregion

namespace RemotingServer
{
	/// <summary>
	/// 訊息給 client 端
	/// </summary>
	public delegate void PostMessageHandle(
		object sender,          // 發送訊息者
		ControllerEventArgs e
		);
}
