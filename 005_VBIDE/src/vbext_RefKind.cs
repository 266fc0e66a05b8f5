/*
 * Reference kinds: 0 for a type library and 1 for a project.
 */
using System.Diagnostics.CodeAnalysis;

namespace VBIDE
{
	public enum vbext_RefKind
	{
		vbext_rk_TypeLib,
		vbext_rk_Project
	}
}
