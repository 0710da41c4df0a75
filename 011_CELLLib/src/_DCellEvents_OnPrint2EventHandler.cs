using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnPrint2EventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnPrint2EventHandler([In, Out] ref System.Int16 processed);
}
