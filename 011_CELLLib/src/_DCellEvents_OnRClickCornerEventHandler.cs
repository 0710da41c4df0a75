using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnRClickCornerEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnRClickCornerEventHandler(System.Boolean updn);
}
