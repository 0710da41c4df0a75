using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnPageChangeEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnPageChangeEventHandler(System.Int32 oldpage, System.Int32 newpage);
}
