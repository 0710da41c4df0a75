using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnNewPageSetupEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnNewPageSetupEventHandler(System.Int32 pageno);
}
