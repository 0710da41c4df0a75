using System.Runtime.InteropServices;

namespace CELLLib
{
	/// <summary>
	/// Event handler delegate for _DCellEvents_OnDClickCornerEventHandler
	/// </summary>
	[ComVisible(false)]
	public delegate void _DCellEvents_OnDClickCornerEventHandler();
}
