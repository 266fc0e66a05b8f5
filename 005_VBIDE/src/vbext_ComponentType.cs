/*
 * Component kinds with explicit, non-contiguous values: 1, 2 and 3, then 11 for ActiveX designers
 * and 100 for documents.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[Guid("BE39F3D5-1B13-11D0-887F-00A0C90F2744")]
	public enum vbext_ComponentType
	{
		vbext_ct_StdModule = 1,
		vbext_ct_ClassModule = 2,
		vbext_ct_MSForm = 3,
		vbext_ct_ActiveXDesigner = 11,
		vbext_ct_Document = 100
	}
}
