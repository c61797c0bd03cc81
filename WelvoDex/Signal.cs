namespace WelvoDex
{
	/// <summary>
	/// One entry of NetISignal's Signals list: the signal's name and its allocated size.
	/// </summary>
	public struct Signal
	{
		public string Name;
		public int AllocSize;
	}
}
