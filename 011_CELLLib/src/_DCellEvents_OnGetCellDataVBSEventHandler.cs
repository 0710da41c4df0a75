using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnGetCellDataVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnGetCellDataVBSEventHandler(System.Int32 col, System.Int32 row, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object data, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object changed);
}
