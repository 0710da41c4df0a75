using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnStartPrintDocEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnStartPrintDocEventHandler(System.Int32 handle);
}
