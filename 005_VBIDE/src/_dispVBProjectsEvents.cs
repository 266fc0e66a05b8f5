/*
 * Declares the dispatch event interface a project collection uses to report that a project was
 * added, removed, renamed or activated. Its DispIds run from 1 to 4 in declaration order and must
 * match the ones the source fires.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("0002E103-0000-0000-C000-000000000046")]
	[ComImport]
	public interface _dispVBProjectsEvents
	{
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemAdded([In] [MarshalAs(UnmanagedType.Interface)] _VBProject VBProject);
		
		[DispId(2), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemRemoved([In] [MarshalAs(UnmanagedType.Interface)] _VBProject VBProject);
		
		/// <summary>
		/// The project's former name comes as a BSTR, marshaled into a managed string.
		/// </summary>
		[DispId(3), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemRenamed([In] [MarshalAs(UnmanagedType.Interface)] _VBProject VBProject, [In] [MarshalAs(UnmanagedType.BStr)] string OldName);
		
		[DispId(4), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemActivated([In] [MarshalAs(UnmanagedType.Interface)] _VBProject VBProject);
	}
}
