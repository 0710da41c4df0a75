using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnAllowSizeRowVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnAllowSizeRowVBSEventHandler(System.Int32 row, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object allow);
}
