using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnInputFormulaEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnInputFormulaEventHandler([MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object processed);
}
