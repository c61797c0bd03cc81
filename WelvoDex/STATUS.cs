namespace WelvoDex
{
	/// <summary>
	/// Indices into the integer status array.
	/// </summary>
	public enum STATUS_INTEGER
	{
		STATUS_SERVER_MODE = 0,
		STATUS_LOOP_CURNT = 1,
	}

	/// <summary>
	/// Values of the STATUS_SERVER_MODE status.
	/// </summary>
	public enum SYSTEM_SERVER_MODE
	{
		SCANNING = 1,
	}

	/// <summary>
	/// nParam1 of OnProjectMsg.
	/// </summary>
	public enum MSG_TYPE
	{
		PROJECT_RUNTOEND = 1,
	}
}
