using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnCharDownVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnCharDownVBSEventHandler([MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object charcode);
}
