using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnGetCellDataEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnGetCellDataEventHandler(System.Int32 col, System.Int32 row, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object data, [In, Out] ref System.Boolean changed);
}
