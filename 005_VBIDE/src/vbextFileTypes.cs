/*
 * Lists file kinds as a hidden type-library enum. With no explicit values, its members count from
 * 0 (Form) to 12 (Designers), so reordering them changes their values.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[TypeLibType(TypeLibTypeFlags.FHidden), Guid("06A03650-2369-11CE-BFDC-08002B2B8CDA")]
	public enum vbextFileTypes
	{
		vbextFileTypeForm,
		vbextFileTypeModule,
		vbextFileTypeClass,
		vbextFileTypeProject,
		vbextFileTypeExe,
		vbextFileTypeFrx,
		vbextFileTypeRes,
		vbextFileTypeUserControl,
		vbextFileTypePropertyPage,
		vbextFileTypeDocObject,
		vbextFileTypeBinary,
		vbextFileTypeGroupProject,
		vbextFileTypeDesigners
	}
}
