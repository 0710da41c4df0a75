using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnAllowMoveEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnAllowMoveEventHandler(System.Int32 oldcol, System.Int32 oldrow, System.Int32 newcol, System.Int32 newrow, [In, Out] ref System.Boolean allow);
}
