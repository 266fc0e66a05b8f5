/*
 * Declares the dispatch event interface that reports a reference being added to or removed from a
 * collection, one method for each change.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("0002E118-0000-0000-C000-000000000046")]
	[ComImport]
	public interface _dispReferencesEvents
	{
		/// <summary>
		/// The source fires these by DispId 1 and 2 through IDispatch, so the numbers must stay as
		/// declared.
		/// </summary>
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemAdded([In] [MarshalAs(UnmanagedType.Interface)] Reference Reference);
		
		[DispId(2), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemRemoved([In] [MarshalAs(UnmanagedType.Interface)] Reference Reference);
	}
}
