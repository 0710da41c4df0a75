using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnLeftColChangeEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnLeftColChangeEventHandler(System.Int32 oldcol, System.Int32 newcol);
}
