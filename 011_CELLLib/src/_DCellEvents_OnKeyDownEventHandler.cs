using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnKeyDownEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnKeyDownEventHandler([In, Out] ref System.Int32 keycode);
}
