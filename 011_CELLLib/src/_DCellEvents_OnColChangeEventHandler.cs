using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnColChangeEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnColChangeEventHandler(System.Int32 oldcol, System.Int32 newcol);
}
