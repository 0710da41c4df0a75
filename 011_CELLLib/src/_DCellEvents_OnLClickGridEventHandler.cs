using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnLClickGridEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnLClickGridEventHandler(System.Int32 col, System.Int32 row, System.Boolean updn);
}
