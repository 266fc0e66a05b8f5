/*
 * Code pane view modes: ProcedureView is 0 and FullModuleView is 1.
 */
using System.Diagnostics.CodeAnalysis;

namespace VBIDE
{
	public enum vbext_CodePaneview
	{
		vbext_cv_ProcedureView,
		vbext_cv_FullModuleView
	}
}
