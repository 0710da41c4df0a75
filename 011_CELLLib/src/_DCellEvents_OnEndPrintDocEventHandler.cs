using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnEndPrintDocEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnEndPrintDocEventHandler(System.Int32 handle);
}
