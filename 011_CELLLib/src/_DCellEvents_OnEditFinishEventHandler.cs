using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnEditFinishEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnEditFinishEventHandler(System.Int32 col, System.Int32 row, [MarshalAs(UnmanagedType.BStr)] System.String str, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object valid);
}
