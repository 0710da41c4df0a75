using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnCompareSortDataVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnCompareSortDataVBSEventHandler([MarshalAs(UnmanagedType.Struct)] System.Object data1, [MarshalAs(UnmanagedType.Struct)] System.Object data2, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object compareresult);
}
