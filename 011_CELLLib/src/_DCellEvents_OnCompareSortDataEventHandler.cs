using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnCompareSortDataEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnCompareSortDataEventHandler([MarshalAs(UnmanagedType.Struct)] System.Object data1, [MarshalAs(UnmanagedType.Struct)] System.Object data2, [In, Out] ref System.Int32 compareresult);
}
