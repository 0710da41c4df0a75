using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnRowChangeEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnRowChangeEventHandler(System.Int32 oldrow, System.Int32 newrow);
}
