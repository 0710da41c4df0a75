using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnCharDownEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnCharDownEventHandler([In, Out] ref System.Int32 charcode);
}
