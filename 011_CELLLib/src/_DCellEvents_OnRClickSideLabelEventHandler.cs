using System;
using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnRClickSideLabelEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnRClickSideLabelEventHandler(System.Int32 row, System.Boolean updn);
}
