using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnUserFuncGuide2EventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnUserFuncGuide2EventHandler(System.Int32 parent, [MarshalAs(UnmanagedType.BStr)] System.String funcname, [MarshalAs(UnmanagedType.BStr), In, Out] ref System.String guidestring);
}
