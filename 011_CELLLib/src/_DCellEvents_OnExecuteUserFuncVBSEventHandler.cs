using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnExecuteUserFuncVBSEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnExecuteUserFuncVBSEventHandler([MarshalAs(UnmanagedType.BStr)] System.String name, System.Int32 rttype, System.Int32 paranum, [MarshalAs(UnmanagedType.BStr)] System.String paratype, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object funcResult);
}
