using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnKeyDownVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnKeyDownVBSEventHandler([MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object keycode);
}
