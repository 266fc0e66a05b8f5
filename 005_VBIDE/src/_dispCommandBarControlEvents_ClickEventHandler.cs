/*
 * Delegate matching the Click dispatch method, so managed handlers can subscribe to clicks.
 */
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	/// <summary>
	/// Kept out of COM visibility.
	/// </summary>
	[ComVisible(false)]
	public delegate void _dispCommandBarControlEvents_ClickEventHandler([In] object CommandBarControl, [In] ref bool handled, [In] ref bool CancelDefault);
}
