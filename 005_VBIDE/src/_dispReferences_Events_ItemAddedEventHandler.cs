/*
 * Delegate with the same parameter as ItemAdded here, for managed subscribers to that event.
 */
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[ComVisible(false)]
	public delegate void _dispReferences_Events_ItemAddedEventHandler(Reference Reference);
}
