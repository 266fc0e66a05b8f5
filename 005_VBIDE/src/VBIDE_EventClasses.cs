using System;

namespace VBIDE
{
	public partial class ReferencesEvents
	{
		event _dispReferencesEvents_ItemAddedEventHandler _dispReferencesEvents_Event.ItemAdded
		{
			add { add_ItemAdded(value); }
			remove { remove_ItemAdded(value); }
		}

		event _dispReferencesEvents_ItemRemovedEventHandler _dispReferencesEvents_Event.ItemRemoved
		{
			add { add_ItemRemoved(value); }
			remove { remove_ItemRemoved(value); }
		}

		/// <summary>
		/// Unadvises every sink still advised and drops the list, so the next add starts afresh.
		/// Dispose calls it.
		/// </summary>
		public void Finalize()
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m__dispReferencesEventsCP != null)
				{
					foreach (_dispReferencesEvents_SinkHelper sinkHelper in m_a_dispReferencesEventsHelpers)
					{
						m__dispReferencesEventsCP.Unadvise(sinkHelper.m_dwCookie);
					}
					m__dispReferencesEventsCP = null;
					m_a_dispReferencesEventsHelpers = null;
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
	}

	public partial class CommandBarEvents
	{
		event _dispCommandBarControlEvents_ClickEventHandler _dispCommandBarControlEvents_Event.Click
		{
			add { add_Click(value); }
			remove { remove_Click(value); }
		}

		/// <summary>
		/// Unadvises every sink still advised and drops the list, so the next add starts afresh.
		/// Dispose calls it.
		/// </summary>
		public void Finalize()
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m__dispCommandBarControlEventsCP != null)
				{
					foreach (_dispCommandBarControlEvents_SinkHelper sinkHelper in m_a_dispCommandBarControlEventsHelpers)
					{
						m__dispCommandBarControlEventsCP.Unadvise(sinkHelper.m_dwCookie);
					}
					m__dispCommandBarControlEventsCP = null;
					m_a_dispCommandBarControlEventsHelpers = null;
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
	}

	public partial class References
	{
		event _dispReferences_Events_ItemAddedEventHandler _dispReferences_Events_Event.ItemAdded
		{
			add { add_ItemAdded(value); }
			remove { remove_ItemAdded(value); }
		}

		event _dispReferences_Events_ItemRemovedEventHandler _dispReferences_Events_Event.ItemRemoved
		{
			add { add_ItemRemoved(value); }
			remove { remove_ItemRemoved(value); }
		}

		/// <summary>
		/// Unadvises every sink still advised and drops the list, so the next add starts afresh.
		/// Dispose calls it.
		/// </summary>
		public void Finalize()
		{
			System.Threading.Monitor.Enter(this);
			try
			{
				if (m__dispReferences_EventsCP != null)
				{
					foreach (_dispReferences_Events_SinkHelper sinkHelper in m_a_dispReferences_EventsHelpers)
					{
						m__dispReferences_EventsCP.Unadvise(sinkHelper.m_dwCookie);
					}
					m__dispReferences_EventsCP = null;
					m_a_dispReferences_EventsHelpers = null;
				}
			}
			finally
			{
				System.Threading.Monitor.Exit(this);
			}
		}
	}
}
