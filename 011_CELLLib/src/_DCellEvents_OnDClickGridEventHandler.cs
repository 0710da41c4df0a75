using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnDClickGridEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnDClickGridEventHandler(System.Int32 col, System.Int32 row);
}
