using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnAllowSizeTopLabelVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnAllowSizeTopLabelVBSEventHandler([MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object allow);
}
