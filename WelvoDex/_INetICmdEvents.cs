namespace WelvoDex
{
	using System.Runtime.InteropServices;

	/// <summary>
	/// The command control's event interface; it declares no events.
	/// </summary>
	[Guid("553CD183-D242-11d3-8F99-5254AB163213")]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	[TypeLibType(TypeLibTypeFlags.FDispatchable)]
	[ComImport()]
	public interface _INetICmdEvents
	{
	}
}
