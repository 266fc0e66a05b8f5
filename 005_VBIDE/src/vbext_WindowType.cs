/*
 * Window kinds that count up from 0 (CodeWindow) to 12 (MainWindow), after which ToolWindow jumps
 * to 15.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[Guid("BE39F3DB-1B13-11D0-887F-00A0C90F2744")]
	public enum vbext_WindowType
	{
		vbext_wt_CodeWindow,
		vbext_wt_Designer,
		vbext_wt_Browser,
		vbext_wt_Watch,
		vbext_wt_Locals,
		vbext_wt_Immediate,
		vbext_wt_ProjectWindow,
		vbext_wt_PropertyWindow,
		vbext_wt_Find,
		vbext_wt_FindReplace,
		vbext_wt_Toolbox,
		vbext_wt_LinkedWindowFrame,
		vbext_wt_MainWindow,
		/// <summary>
		/// Given the explicit value 15, so no member has 13 or 14.
		/// </summary>
		vbext_wt_ToolWindow = 15
	}
}
