/*
 * Delegate with the same parameter as ItemRemoved, for managed subscribers to that event.
 */
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[ComVisible(false)]
	public delegate void _dispReferencesEvents_ItemRemovedEventHandler([In] Reference Reference);
}
