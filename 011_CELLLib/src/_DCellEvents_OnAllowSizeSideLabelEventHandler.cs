using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnAllowSizeSideLabelEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnAllowSizeSideLabelEventHandler([In, Out] ref System.Boolean allow);
}
