/*
 * Declares the dispatch event interface a components collection uses to report that a component
 * was added, removed, renamed, selected, activated or reloaded. Each method is bound by its
 * DispId, numbered 1 to 6 in declaration order, so reordering or renumbering breaks the binding.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch), Guid("0002E116-0000-0000-C000-000000000046")]
	[ComImport]
	public interface _dispVBComponentsEvents
	{
		/// <summary>
		/// Components arrive as _VBComponent interface pointers, marshaled as interfaces rather
		/// than as IDispatch.
		/// </summary>
		[DispId(1), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemAdded([In] [MarshalAs(UnmanagedType.Interface)] _VBComponent VBComponent);
		
		[DispId(2), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemRemoved([In] [MarshalAs(UnmanagedType.Interface)] _VBComponent VBComponent);
		
		/// <summary>
		/// The component's former name arrives as a BSTR, marshaled into a managed string alongside
		/// the component.
		/// </summary>
		[DispId(3), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemRenamed([In] [MarshalAs(UnmanagedType.Interface)] _VBComponent VBComponent, [In] [MarshalAs(UnmanagedType.BStr)] string OldName);
		
		[DispId(4), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemSelected([In] [MarshalAs(UnmanagedType.Interface)] _VBComponent VBComponent);
		
		[DispId(5), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemActivated([In] [MarshalAs(UnmanagedType.Interface)] _VBComponent VBComponent);
		
		[DispId(6), MethodImpl(MethodImplOptions.InternalCall), PreserveSig]
		void ItemReloaded([In] [MarshalAs(UnmanagedType.Interface)] _VBComponent VBComponent);
	}
}
