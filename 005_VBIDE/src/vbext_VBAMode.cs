/*
 * Execution modes numbered 0 to 2: run, break and design.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[Guid("BE39F3D2-1B13-11D0-887F-00A0C90F2744")]
	public enum vbext_VBAMode
	{
		vbext_vm_Run,
		vbext_vm_Break,
		vbext_vm_Design
	}
}
