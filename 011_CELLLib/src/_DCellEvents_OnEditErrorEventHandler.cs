using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnEditErrorEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnEditErrorEventHandler(System.Int32 col, System.Int32 row, [MarshalAs(UnmanagedType.Struct)] System.Object text);
}
