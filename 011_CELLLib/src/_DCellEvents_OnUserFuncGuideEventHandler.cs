using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnUserFuncGuideEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnUserFuncGuideEventHandler(System.Int32 parent, [MarshalAs(UnmanagedType.BStr)] System.String funcname, [MarshalAs(UnmanagedType.Struct), In, Out] ref System.Object guidestring);
}
