/*
 * Declares the COM dispatch event interface through which a command bar control reports a click,
 * so managed code can receive it as an event sink.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("0002E131-0000-0000-C000-000000000046")]
	[ComImport]
	public interface _dispCommandBarControlEvents
	{
		/// <summary>
		/// Both flags are passed by reference in and out, so a handler's changes go back to the
		/// caller.
		/// </summary>
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void Click([In] [MarshalAs(UnmanagedType.IDispatch)] object CommandBarControl, [In] [Out] ref bool handled, [In] [Out] ref bool CancelDefault);
	}
}
