/*
 * Procedure kinds numbered 0 to 3: a plain procedure, then Let, Set and Get.
 */
using System.Diagnostics.CodeAnalysis;

namespace VBIDE
{
	public enum vbext_ProcKind
	{
		vbext_pk_Proc,
		vbext_pk_Let,
		vbext_pk_Set,
		vbext_pk_Get
	}
}
