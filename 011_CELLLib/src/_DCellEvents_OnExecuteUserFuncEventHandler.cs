using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnExecuteUserFuncEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnExecuteUserFuncEventHandler([MarshalAs(UnmanagedType.BStr)] System.String name, System.Int16 rettype, System.Int16 paranum, [In, Out] ref System.Int32 paratype, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object funcResult);
}
