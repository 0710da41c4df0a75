using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnAllowSizeSideLabelVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnAllowSizeSideLabelVBSEventHandler([MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object allow);
}
