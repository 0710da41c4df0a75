using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnLClickCornerEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnLClickCornerEventHandler(System.Boolean updn);
}
