using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnCellDropSelectedEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnCellDropSelectedEventHandler(System.Int32 col, System.Int32 row);
}
