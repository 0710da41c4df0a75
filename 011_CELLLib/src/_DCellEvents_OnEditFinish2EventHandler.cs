using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnEditFinish2EventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnEditFinish2EventHandler(System.Int32 col, System.Int32 row, [MarshalAs(UnmanagedType.BStr)] System.String text, [In, Out] ref System.Boolean valid);
}
