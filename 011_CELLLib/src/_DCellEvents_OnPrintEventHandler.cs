using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnPrintEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnPrintEventHandler([MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object processed);
}
