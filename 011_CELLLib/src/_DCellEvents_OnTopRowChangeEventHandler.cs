using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnTopRowChangeEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnTopRowChangeEventHandler(System.Int32 oldrow, System.Int32 newrow);
}
