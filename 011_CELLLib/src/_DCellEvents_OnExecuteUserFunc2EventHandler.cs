using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnExecuteUserFunc2EventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnExecuteUserFunc2EventHandler([MarshalAs(UnmanagedType.BStr)] System.String name, System.Int16 retype, System.Int16 paranum, [MarshalAs(UnmanagedType.BStr), In, Out] ref System.String resultstr);
}
