using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnAllowSizeColVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnAllowSizeColVBSEventHandler(System.Int32 col, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object allow);
}
