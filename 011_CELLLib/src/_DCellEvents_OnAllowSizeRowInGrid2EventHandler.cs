using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnAllowSizeRowInGrid2EventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnAllowSizeRowInGrid2EventHandler(System.Int32 col, System.Int32 row, [In, Out] ref System.Boolean allow);
}
