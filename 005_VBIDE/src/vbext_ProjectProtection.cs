/*
 * Project protection state, where 0 means none and 1 means locked.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[Guid("0002E129-0000-0000-C000-000000000046")]
	public enum vbext_ProjectProtection
	{
		vbext_pp_none,
		vbext_pp_locked
	}
}
