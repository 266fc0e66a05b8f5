/*
 * Declares a hidden, non-extensible dispatch event interface for reference additions and removals.
 * Unlike _dispReferencesEvents, it numbers its methods from DispId 0 and leaves out [In] on the
 * parameters.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace VBIDE
{
	/// <summary>
	/// ItemAdded is named as the default member, in line with its DispId of 0.
	/// </summary>
	[DefaultMember("ItemAdded"), TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FNonExtensible), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("CDDE3804-2064-11CF-867F-00AA005FF34A")]
	[ComImport]
	public interface _dispReferences_Events
	{
		[DispId(0), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemAdded([MarshalAs(UnmanagedType.Interface)] Reference Reference);
		
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemRemoved([MarshalAs(UnmanagedType.Interface)] Reference Reference);
	}
}
