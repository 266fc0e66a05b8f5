/*
 * Project kinds with explicit values: 100 for a host project and 101 for stand-alone.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[Guid("FFCF3247-DEBF-11D1-BAFF-00C04FB6C4A6")]
	public enum vbext_ProjectType
	{
		vbext_pt_HostProject = 100,
		vbext_pt_StandAlone = 101
	}
}
