using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnCellButtonClickedEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnCellButtonClickedEventHandler(System.Int32 col, System.Int32 row);
}
