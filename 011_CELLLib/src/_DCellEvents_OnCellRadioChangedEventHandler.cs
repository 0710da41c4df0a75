using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnCellRadioChangedEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnCellRadioChangedEventHandler(System.Int32 col, System.Int32 row);
}
