using System;

namespace VBIDE
{
	/// <summary>
	/// The events of each event source. Subscribing through the interface reaches the add_ and
	/// remove_ methods of the class, which advise and unadvise a sink on the source's connection point.
	/// </summary>
	public interface _dispReferencesEvents_Event
	{
		event _dispReferencesEvents_ItemAddedEventHandler ItemAdded;
		event _dispReferencesEvents_ItemRemovedEventHandler ItemRemoved;
	}

	public interface _dispCommandBarControlEvents_Event
	{
		event _dispCommandBarControlEvents_ClickEventHandler Click;
	}

	public interface _dispReferences_Events_Event
	{
		event _dispReferences_Events_ItemAddedEventHandler ItemAdded;
		event _dispReferences_Events_ItemRemovedEventHandler ItemRemoved;
	}

	public abstract class __ReferencesEvents
	{
		public abstract void add_ItemAdded(_dispReferencesEvents_ItemAddedEventHandler a);
		public abstract void remove_ItemAdded(_dispReferencesEvents_ItemAddedEventHandler a);
		public abstract void add_ItemRemoved(_dispReferencesEvents_ItemRemovedEventHandler a);
		public abstract void remove_ItemRemoved(_dispReferencesEvents_ItemRemovedEventHandler a);
	}

	public abstract class __CommandBarEvents
	{
		public abstract void add_Click(_dispCommandBarControlEvents_ClickEventHandler a);
		public abstract void remove_Click(_dispCommandBarControlEvents_ClickEventHandler a);
	}

	public abstract class __References
	{
		public abstract void add_ItemAdded(_dispReferences_Events_ItemAddedEventHandler a);
		public abstract void remove_ItemAdded(_dispReferences_Events_ItemAddedEventHandler a);
		public abstract void add_ItemRemoved(_dispReferences_Events_ItemRemovedEventHandler a);
		public abstract void remove_ItemRemoved(_dispReferences_Events_ItemRemovedEventHandler a);
	}
}
