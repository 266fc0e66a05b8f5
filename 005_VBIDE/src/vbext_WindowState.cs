/*
 * Window states numbered from 0: normal, then minimized, then maximized.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;

namespace VBIDE
{
	[Guid("BE39F3DC-1B13-11D0-887F-00A0C90F2744")]
	public enum vbext_WindowState
	{
		vbext_ws_Normal,
		vbext_ws_Minimize,
		vbext_ws_Maximize
	}
}
