using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnDClickSideLabelEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnDClickSideLabelEventHandler(System.Int32 row);
}
