using System;

namespace VBIDE
{
	/// <summary>
	/// The editor's objects that this library only passes on: a project reference, the editor, its
	/// add-in collection, code modules and panes, components and projects.
	/// </summary>
	public interface Reference
	{
	}

	public interface VBE
	{
	}

	public interface _AddIns
	{
	}

	public interface _CodeModule
	{
	}

	public interface _CodePane
	{
	}

	public interface _CodePanes
	{
	}

	public interface _VBComponent
	{
	}

	public interface _VBProject
	{
	}
}
