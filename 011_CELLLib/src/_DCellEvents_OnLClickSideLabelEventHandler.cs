using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnLClickSideLabelEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnLClickSideLabelEventHandler(System.Int32 row, System.Boolean updn);
}
