/*
 * Wraps parts of the VBIDE COM object model for .NET. The sink helper classes implement COM event
 * interfaces and forward each event call to a .NET delegate. The event source classes connect
 * those helpers to COM: on the first subscription they find the connection point for the event
 * interface, then Advise one helper per added delegate and keep it in a list. On removal they
 * Unadvise the matching helper and drop it from the list. Each source class guards its list and
 * connection point with a lock on the instance. The ComImport interfaces and classes declare
 * members that the runtime forwards to the COM object by DispId.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Reflection;

namespace VBIDE
{
    /// <summary>
    /// The COM source calls this sink after Advise. ClassInterfaceType.None means COM sees only the
    /// implemented event interface. The add_ methods fill only one of the two delegate fields, so
    /// each helper serves a single event, and a call for the other event finds a null field and
    /// does nothing.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _dispReferencesEvents_SinkHelper : _dispReferencesEvents
    {
        /// <summary>
        /// Set only by add_ItemRemoved on its own helper. It stays null on helpers created by
        /// add_ItemAdded, and remove_ItemRemoved uses that to skip them.
        /// </summary>
        public _dispReferencesEvents_ItemRemovedEventHandler m_ItemRemovedDelegate;

        public _dispReferencesEvents_ItemAddedEventHandler m_ItemAddedDelegate;

        /// <summary>
        /// Cookie returned by Advise. The remove_ methods pass it to Unadvise to end this helper's
        /// subscription.
        /// </summary>
        public int m_dwCookie;

        /// <summary>
        /// The source invokes this on every advised helper. The null check makes helpers registered
        /// for ItemAdded ignore it.
        /// </summary>
        public void ItemRemoved(Reference a)
        {
            if (m_ItemRemovedDelegate != null)
            {
                m_ItemRemovedDelegate(a);
            }
        }

        public void ItemAdded(Reference a)
        {
            if (m_ItemAddedDelegate != null)
            {
                m_ItemAddedDelegate(a);
            }
        }

        /// <summary>
        /// Internal, so instances come from code in this assembly, such as the add_ methods. A
        /// helper starts with cookie 0 and no delegates until an add_ method fills them in.
        /// </summary>
        internal _dispReferencesEvents_SinkHelper()
            : base()
        {
            m_dwCookie = 0;
            m_ItemRemovedDelegate = null;
            m_ItemAddedDelegate = null;
        }
    }

    [ClassInterface(ClassInterfaceType.None), Guid("0002e119-0000-0000-c000-000000000046")]
    public partial class ReferencesEvents : __ReferencesEvents, _dispReferencesEvents_Event
    {
        /// <summary>
        /// Helpers for both ItemAdded and ItemRemoved share this list. It is null until the first
        /// add and is set back to null when the last helper is removed.
        /// </summary>
        private System.Collections.ArrayList m_a_dispReferencesEventsHelpers;

        /// <summary>
        /// A null value here means no connection is set up, and the add_ methods check it to decide
        /// whether to run the init method first.
        /// </summary>
        private System.Runtime.InteropServices.UCOMIConnectionPoint m__dispReferencesEventsCP;

        /// <summary>
        /// Casts this object to the connection point container interface and asks for the point
        /// matching the event interface, then creates an empty helper list. It must run before
        /// Advise can be called.
        /// </summary>
        private void Init_dispReferencesEvents()
        {
            System.Runtime.InteropServices.UCOMIConnectionPoint connectionPoint = null;
            // The GUID is read from the event interface type's attributes, so the requested
            // connection point matches the interface the sink helpers implement.
            Guid eventsGuid = typeof(_dispReferencesEvents).GUID;
            ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)this).FindConnectionPoint(ref eventsGuid, out connectionPoint);
            m__dispReferencesEventsCP = connectionPoint;
            m_a_dispReferencesEventsHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Each call creates a new helper with its own cookie. Adding the same delegate twice
        /// therefore advises twice, and the delegate runs twice per event until it is removed
        /// twice.
        /// </summary>
        public override void add_ItemRemoved(_dispReferencesEvents_ItemRemovedEventHandler a)
        {
            // Locking on the instance makes init, Advise and the list update one step with respect
            // to the other add and remove methods. The finally block releases the lock even if
            // Advise throws.
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m__dispReferencesEventsCP == null)
                {
                    Init_dispReferencesEvents();
                }
                _dispReferencesEvents_SinkHelper dispReferencesEvents_SinkHelper = new _dispReferencesEvents_SinkHelper();
                int cookie = 0;
                // If Advise throws, the helper never reaches the list, so the list holds only
                // helpers that have a cookie.
                m__dispReferencesEventsCP.Advise(dispReferencesEvents_SinkHelper, out cookie);
                dispReferencesEvents_SinkHelper.m_dwCookie = cookie;
                // The delegate is assigned after Advise returns. An event raised in between
                // reaches the helper with a null field and is dropped by its null check.
                dispReferencesEvents_SinkHelper.m_ItemRemovedDelegate = a;
                m_a_dispReferencesEventsHelpers.Add(dispReferencesEvents_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Scans the helpers in order, unadvises the first one whose ItemRemoved delegate equals a,
        /// and stops. A delegate that is not found leaves the list and the connection point
        /// unchanged.
        /// </summary>
        public override void remove_ItemRemoved(_dispReferencesEvents_ItemRemovedEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // count is read before any removal. The loop breaks right after RemoveAt, so
                // shifting indices never affect it.
                int count = m_a_dispReferencesEventsHelpers.Count;
                int num = 0;
                if (0 < count)
                {
                    do
                    {
                        _dispReferencesEvents_SinkHelper dispReferencesEvents_SinkHelper = (_dispReferencesEvents_SinkHelper)m_a_dispReferencesEventsHelpers[num];
                        // Delegate equality compares target and method, or the invocation lists
                        // for multicast delegates, so a new delegate instance built from the same
                        // method and target still matches.
                        if (dispReferencesEvents_SinkHelper.m_ItemRemovedDelegate != null && dispReferencesEvents_SinkHelper.m_ItemRemovedDelegate.Equals(a))
                        {
                            m_a_dispReferencesEventsHelpers.RemoveAt(num);
                            m__dispReferencesEventsCP.Unadvise(dispReferencesEvents_SinkHelper.m_dwCookie);
                            // count holds the size before removal, so count <= 1 means the list is
                            // now empty. Clearing both fields makes the next add run init again.
                            // For example, with one ItemAdded and one ItemRemoved helper, count is
                            // 2, so removing one keeps the connection point.
                            if (count <= 1)
                            {
                                m__dispReferencesEventsCP = null;
                                m_a_dispReferencesEventsHelpers = null;
                            }
                            break;
                        }
                        num++;
                    }
                    while (num < count);
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Mirrors add_ItemRemoved, but stores the delegate in the helper's ItemAdded field. The
        /// helper goes into the same shared list.
        /// </summary>
        public override void add_ItemAdded(_dispReferencesEvents_ItemAddedEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m__dispReferencesEventsCP == null)
                {
                    Init_dispReferencesEvents();
                }
                _dispReferencesEvents_SinkHelper dispReferencesEvents_SinkHelper = new _dispReferencesEvents_SinkHelper();
                int cookie = 0;
                m__dispReferencesEventsCP.Advise(dispReferencesEvents_SinkHelper, out cookie);
                dispReferencesEvents_SinkHelper.m_dwCookie = cookie;
                dispReferencesEvents_SinkHelper.m_ItemAddedDelegate = a;
                m_a_dispReferencesEventsHelpers.Add(dispReferencesEvents_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same search and teardown as remove_ItemRemoved, matching on the ItemAdded field instead.
        /// </summary>
        public override void remove_ItemAdded(_dispReferencesEvents_ItemAddedEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int count = m_a_dispReferencesEventsHelpers.Count;
                int num = 0;
                // An empty list returns at once, and the finally block still releases the lock.
                if (0 >= count)
                {
                    return;
                }
                do
                {
                    _dispReferencesEvents_SinkHelper dispReferencesEvents_SinkHelper = (_dispReferencesEvents_SinkHelper)m_a_dispReferencesEventsHelpers[num];
                    if (dispReferencesEvents_SinkHelper.m_ItemAddedDelegate != null && dispReferencesEvents_SinkHelper.m_ItemAddedDelegate.Equals(a))
                    {
                        m_a_dispReferencesEventsHelpers.RemoveAt(num);
                        m__dispReferencesEventsCP.Unadvise(dispReferencesEvents_SinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            m__dispReferencesEventsCP = null;
                            m_a_dispReferencesEventsHelpers = null;
                        }
                        break;
                    }
                    num++;
                }
                while (num < count);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Runs Finalize directly, then tells the garbage collector not to run it again, so that
        /// work happens once at Dispose.
        /// </summary>
        public virtual void Dispose()
        {
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Sink for the Click event. It follows the same pattern as the references sink, with a single
    /// delegate field and a cookie.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _dispCommandBarControlEvents_SinkHelper : _dispCommandBarControlEvents
    {
        public _dispCommandBarControlEvents_ClickEventHandler m_ClickDelegate;

        public int m_dwCookie;

        /// <summary>
        /// b and c are passed by ref, so values the handler assigns flow back through the sink to
        /// the COM caller.
        /// </summary>
        public void Click(object a, ref bool b, ref bool c)
        {
            if (m_ClickDelegate != null)
            {
                m_ClickDelegate(a, ref b, ref c);
            }
        }

        /// <summary>
        /// Starts with cookie 0 and no delegate until add_Click fills them in.
        /// </summary>
        internal _dispCommandBarControlEvents_SinkHelper()
            : base()
        {
            m_dwCookie = 0;
            m_ClickDelegate = null;
        }
    }

    [ClassInterface(ClassInterfaceType.None), Guid("0002e132-0000-0000-c000-000000000046")]
    public partial class CommandBarEvents : __CommandBarEvents, _dispCommandBarControlEvents_Event
    {
        /// <summary>
        /// Holds one helper per added Click delegate. It is null before the first add and after the
        /// last remove.
        /// </summary>
        private System.Collections.ArrayList m_a_dispCommandBarControlEventsHelpers;

        private System.Runtime.InteropServices.UCOMIConnectionPoint m__dispCommandBarControlEventsCP;

        /// <summary>
        /// Looks up the Click event connection point and creates the helper list. add_Click calls
        /// it whenever the connection point is null.
        /// </summary>
        private void Init_dispCommandBarControlEvents()
        {
            System.Runtime.InteropServices.UCOMIConnectionPoint connectionPoint = null;
            Guid eventsGuid = typeof(_dispCommandBarControlEvents).GUID;
            ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)this).FindConnectionPoint(ref eventsGuid, out connectionPoint);
            m__dispCommandBarControlEventsCP = connectionPoint;
            m_a_dispCommandBarControlEventsHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Each call advises a new helper under the instance lock, so a delegate added twice fires
        /// twice.
        /// </summary>
        public override void add_Click(_dispCommandBarControlEvents_ClickEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m__dispCommandBarControlEventsCP == null)
                {
                    Init_dispCommandBarControlEvents();
                }
                _dispCommandBarControlEvents_SinkHelper dispCommandBarControlEvents_SinkHelper = new _dispCommandBarControlEvents_SinkHelper();
                int cookie = 0;
                m__dispCommandBarControlEventsCP.Advise(dispCommandBarControlEvents_SinkHelper, out cookie);
                dispCommandBarControlEvents_SinkHelper.m_dwCookie = cookie;
                dispCommandBarControlEvents_SinkHelper.m_ClickDelegate = a;
                m_a_dispCommandBarControlEventsHelpers.Add(dispCommandBarControlEvents_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Unadvises and removes only the first helper whose delegate equals a. There is no early
        /// return, but the if on count skips the loop when the list is empty.
        /// </summary>
        public override void remove_Click(_dispCommandBarControlEvents_ClickEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int count = m_a_dispCommandBarControlEventsHelpers.Count;
                int num = 0;
                if (0 < count)
                {
                    do
                    {
                        _dispCommandBarControlEvents_SinkHelper dispCommandBarControlEvents_SinkHelper = (_dispCommandBarControlEvents_SinkHelper)m_a_dispCommandBarControlEventsHelpers[num];
                        if (dispCommandBarControlEvents_SinkHelper.m_ClickDelegate != null && dispCommandBarControlEvents_SinkHelper.m_ClickDelegate.Equals(a))
                        {
                            m_a_dispCommandBarControlEventsHelpers.RemoveAt(num);
                            m__dispCommandBarControlEventsCP.Unadvise(dispCommandBarControlEvents_SinkHelper.m_dwCookie);
                            // Checks the size before removal: a value of 1 or less means no
                            // helpers remain, so the connection point and list are cleared for a
                            // fresh init on the next add.
                            if (count <= 1)
                            {
                                m__dispCommandBarControlEventsCP = null;
                                m_a_dispCommandBarControlEventsHelpers = null;
                            }
                            break;
                        }
                        num++;
                    }
                    while (num < count);
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Same Dispose pattern: Finalize runs now and is suppressed later.
        /// </summary>
        public virtual void Dispose()
        {
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Sink for the events interface used by References. It has the same shape as the first sink
    /// helper but implements a different interface, so it is advised on a different connection
    /// point.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _dispReferences_Events_SinkHelper : _dispReferences_Events
    {
        public _dispReferences_Events_ItemRemovedEventHandler m_ItemRemovedDelegate;

        public _dispReferences_Events_ItemAddedEventHandler m_ItemAddedDelegate;

        public int m_dwCookie;

        public void ItemRemoved(Reference a)
        {
            if (m_ItemRemovedDelegate != null)
            {
                m_ItemRemovedDelegate(a);
            }
        }

        public void ItemAdded(Reference a)
        {
            if (m_ItemAddedDelegate != null)
            {
                m_ItemAddedDelegate(a);
            }
        }

        internal _dispReferences_Events_SinkHelper()
            : base()
        {
            m_dwCookie = 0;
            m_ItemRemovedDelegate = null;
            m_ItemAddedDelegate = null;
        }
    }

    [ClassInterface(ClassInterfaceType.None), Guid("0002e17c-0000-0000-c000-000000000046")]
    public partial class References : __References, _dispReferences_Events_Event
    {
        /// <summary>
        /// Shared by the ItemAdded and ItemRemoved subscriptions on References. The remove_ methods
        /// null it together with the connection point when the last helper goes.
        /// </summary>
        private System.Collections.ArrayList m_a_dispReferences_EventsHelpers;

        private System.Runtime.InteropServices.UCOMIConnectionPoint m__dispReferences_EventsCP;

        /// <summary>
        /// Looks up the connection point for this events interface on the References object and
        /// starts an empty helper list.
        /// </summary>
        private void Init_dispReferences_Events()
        {
            System.Runtime.InteropServices.UCOMIConnectionPoint connectionPoint = null;
            Guid eventsGuid = typeof(_dispReferences_Events).GUID;
            ((System.Runtime.InteropServices.UCOMIConnectionPointContainer)this).FindConnectionPoint(ref eventsGuid, out connectionPoint);
            m__dispReferences_EventsCP = connectionPoint;
            m_a_dispReferences_EventsHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Creates and advises a new helper for each delegate under the instance lock, then stores
        /// it only after Advise succeeds.
        /// </summary>
        public override void add_ItemRemoved(_dispReferences_Events_ItemRemovedEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m__dispReferences_EventsCP == null)
                {
                    Init_dispReferences_Events();
                }
                _dispReferences_Events_SinkHelper dispReferences_Events_SinkHelper = new _dispReferences_Events_SinkHelper();
                int cookie = 0;
                m__dispReferences_EventsCP.Advise(dispReferences_Events_SinkHelper, out cookie);
                dispReferences_Events_SinkHelper.m_dwCookie = cookie;
                dispReferences_Events_SinkHelper.m_ItemRemovedDelegate = a;
                m_a_dispReferences_EventsHelpers.Add(dispReferences_Events_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Finds the first helper whose ItemRemoved delegate equals a, unadvises it and stops.
        /// Helpers created for ItemAdded have a null ItemRemoved field and are skipped.
        /// </summary>
        public override void remove_ItemRemoved(_dispReferences_Events_ItemRemovedEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int count = m_a_dispReferences_EventsHelpers.Count;
                int num = 0;
                if (0 < count)
                {
                    do
                    {
                        _dispReferences_Events_SinkHelper dispReferences_Events_SinkHelper = (_dispReferences_Events_SinkHelper)m_a_dispReferences_EventsHelpers[num];
                        if (dispReferences_Events_SinkHelper.m_ItemRemovedDelegate != null && dispReferences_Events_SinkHelper.m_ItemRemovedDelegate.Equals(a))
                        {
                            m_a_dispReferences_EventsHelpers.RemoveAt(num);
                            m__dispReferences_EventsCP.Unadvise(dispReferences_Events_SinkHelper.m_dwCookie);
                            if (count <= 1)
                            {
                                m__dispReferences_EventsCP = null;
                                m_a_dispReferences_EventsHelpers = null;
                            }
                            break;
                        }
                        num++;
                    }
                    while (num < count);
                }
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Like add_ItemRemoved, but fills the ItemAdded field. The helper joins the same list, so
        /// it counts toward the teardown check in both remove methods.
        /// </summary>
        public override void add_ItemAdded(_dispReferences_Events_ItemAddedEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                if (m__dispReferences_EventsCP == null)
                {
                    Init_dispReferences_Events();
                }
                _dispReferences_Events_SinkHelper dispReferences_Events_SinkHelper = new _dispReferences_Events_SinkHelper();
                int cookie = 0;
                m__dispReferences_EventsCP.Advise(dispReferences_Events_SinkHelper, out cookie);
                dispReferences_Events_SinkHelper.m_dwCookie = cookie;
                dispReferences_Events_SinkHelper.m_ItemAddedDelegate = a;
                m_a_dispReferences_EventsHelpers.Add(dispReferences_Events_SinkHelper);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Returns early on an empty list. Otherwise it removes the first matching ItemAdded helper
        /// and clears shared state when it was the last one.
        /// </summary>
        public override void remove_ItemAdded(_dispReferences_Events_ItemAddedEventHandler a)
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                int count = m_a_dispReferences_EventsHelpers.Count;
                int num = 0;
                if (0 >= count)
                {
                    return;
                }
                do
                {
                    _dispReferences_Events_SinkHelper dispReferences_Events_SinkHelper = (_dispReferences_Events_SinkHelper)m_a_dispReferences_EventsHelpers[num];
                    if (dispReferences_Events_SinkHelper.m_ItemAddedDelegate != null && dispReferences_Events_SinkHelper.m_ItemAddedDelegate.Equals(a))
                    {
                        m_a_dispReferences_EventsHelpers.RemoveAt(num);
                        m__dispReferences_EventsCP.Unadvise(dispReferences_Events_SinkHelper.m_dwCookie);
                        if (count <= 1)
                        {
                            m__dispReferences_EventsCP = null;
                            m_a_dispReferences_EventsHelpers = null;
                        }
                        break;
                    }
                    num++;
                }
                while (num < count);
            }
            finally
            {
                System.Threading.Monitor.Exit(this);
            }
        }

        public virtual void Dispose()
        {
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }

    /// <summary>
    /// Dual interface, so members can be reached by vtable or through IDispatch by DispId. DispId 0
    /// is the COM default member, which matches DefaultMember("Description").
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual), ComImport, Guid("da936b64-ac8b-11d1-b6e5-00a0c90f2744"), DefaultMember("Description")]
    public interface AddIn
    {
        [DispId(0)]
        string Description
        {
            [DispId(0)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            // The setter marshals the .NET string as a BSTR going into COM.
            [DispId(0)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: MarshalAs(UnmanagedType.BStr), In]
            set;
        }

        /// <summary>
        /// Returns the owning VBE object, marshaled as a COM interface pointer.
        /// </summary>
        [DispId(1)]
        VBE VBE
        {
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(2)]
        _AddIns Collection
        {
            [DispId(2)]
            [return: MarshalAs(UnmanagedType.Interface)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(3)]
        string ProgId
        {
            [DispId(3)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(4)]
        string Guid
        {
            [DispId(4)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        /// <summary>
        /// A plain boolean property. The runtime handles the conversion between the COM boolean and
        /// the .NET bool.
        /// </summary>
        [DispId(6)]
        bool Connect
        {
            [DispId(6)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(6)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: In]
            set;
        }

        /// <summary>
        /// Marshaled as IDispatch in both directions, so any value assigned must be usable as a COM
        /// dispatch object.
        /// </summary>
        [DispId(7)]
        object Object
        {
            [DispId(7)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(7)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [param: MarshalAs(UnmanagedType.IDispatch), In]
            set;
        }
    }

    /// <summary>
    /// ComImport class whose extern InternalCall members the runtime forwards to the underlying COM
    /// object. Implementing IEnumerable lets foreach walk the collection through GetEnumerator.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("Item"), ComImport, Guid("da936b63-ac8b-11d1-b6e5-00a0c90f2744"), ClassInterface(ClassInterfaceType.None)]
    public class Addins : _AddIns, System.Collections.IEnumerable
    {
        /// <summary>
        /// The index is marshaled as a VARIANT, so the COM side receives whatever type the caller
        /// passes.
        /// </summary>
        [DispId(0)]
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern AddIn Item([In, MarshalAs(UnmanagedType.Struct)] object index);

        /// <summary>
        /// DispId -4 is the standard COM enumerator member. The custom marshaler wraps the returned
        /// COM enumerator as a .NET IEnumerator.
        /// </summary>
        [DispId(-4)]
        [TypeLibFunc(TypeLibFuncFlags.FRestricted)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers")]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern System.Collections.IEnumerator GetEnumerator();

        [DispId(41)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Update();
    }

    /// <summary>
    /// Hidden dual interface with a single read-only property, returned as a BSTR.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FDispatchable | TypeLibTypeFlags.FDual | TypeLibTypeFlags.FHidden), ComImport, Guid("0002e158-0000-0000-c000-000000000046")]
    public interface Application
    {
        [DispId(100)]
        string Version
        {
            [DispId(100)]
            [return: MarshalAs(UnmanagedType.BStr)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
    }

    /// <summary>
    /// ComImport class over the _CodeModule interface. Line and procedure arguments are passed to
    /// COM as given, with no checks on this side.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), ComImport, Guid("0002e170-0000-0000-c000-000000000046")]
    public class CodeModule : _CodeModule
    {
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddFromString([In, MarshalAs(UnmanagedType.BStr)] string String);

        [DispId(1610743813)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void AddFromFile([In, MarshalAs(UnmanagedType.BStr)] string FileName);

        [DispId(1610743816)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void InsertLines([In] int Line, [In, MarshalAs(UnmanagedType.BStr)] string String);

        /// <summary>
        /// When Count is omitted, the default of 1 passes a single line to delete.
        /// </summary>
        [DispId(1610743817)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void DeleteLines([In] int StartLine, [In] int Count = 1);

        [DispId(1610743818)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ReplaceLine([In] int Line, [In, MarshalAs(UnmanagedType.BStr)] string String);

        /// <summary>
        /// The get_ prefix with SpecialName exposes COM parameterized properties as methods that
        /// take the procedure name and kind.
        /// </summary>
        [SpecialName]
        [DispId(1610743819)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_ProcStartLine([In, MarshalAs(UnmanagedType.BStr)] string ProcName, [In] vbext_ProcKind ProcKind);

        [SpecialName]
        [DispId(1610743820)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_ProcCountLines([In, MarshalAs(UnmanagedType.BStr)] string ProcName, [In] vbext_ProcKind ProcKind);

        [SpecialName]
        [DispId(1610743821)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int get_ProcBodyLine([In, MarshalAs(UnmanagedType.BStr)] string ProcName, [In] vbext_ProcKind ProcKind);

        /// <summary>
        /// Returns the procedure name as a BSTR and reports its kind through the out parameter.
        /// </summary>
        [SpecialName]
        [DispId(1610743822)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        public virtual extern string get_ProcOfLine([In] int Line, out vbext_ProcKind ProcKind);

        /// <summary>
        /// Takes the event and object names as BSTRs and returns an int produced by the COM method.
        /// </summary>
        [DispId(1610743824)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern int CreateEventProc([In, MarshalAs(UnmanagedType.BStr)] string EventName, [In, MarshalAs(UnmanagedType.BStr)] string ObjectName);

        /// <summary>
        /// The four positions are [In][Out] refs, so the caller passes the search range and reads
        /// back whatever the COM method writes. The three flags default to false when omitted.
        /// </summary>
        [DispId(1610743825)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool Find([In, MarshalAs(UnmanagedType.BStr)] string Target, [In] [Out] ref int StartLine, [In] [Out] ref int StartColumn, [In] [Out] ref int EndLine, [In] [Out] ref int EndColumn, [In] bool WholeWord = false, [In] bool MatchCase = false, [In] bool PatternSearch = false);
    }

    /// <summary>
    /// ComImport class over _CodePane. Its members forward to COM by the DispIds shown.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FCanCreate), ClassInterface(ClassInterfaceType.None), Guid("0002e178-0000-0000-c000-000000000046"), ComImport]
    public class CodePane : _CodePane
    {
        /// <summary>
        /// All four positions are out parameters, so no values need to be set before the call.
        /// </summary>
        [DispId(1610743811)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void GetSelection(out int StartLine, out int StartColumn, out int EndLine, out int EndColumn);

        /// <summary>
        /// Passes the four positions into COM as plain ints.
        /// </summary>
        [DispId(1610743812)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetSelection([In] int StartLine, [In] int StartColumn, [In] int EndLine, [In] int EndColumn);

        [DispId(1610743817)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Show();
    }

    /// <summary>
    /// Collection of code panes. DefaultMember("Item") and IEnumerable support indexing and foreach
    /// the same way Addins does.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FCanCreate), ComImport, Guid("0002e174-0000-0000-c000-000000000046"), DefaultMember("Item")]
    public class CodePanes : _CodePanes, System.Collections.IEnumerable
    {
        /// <summary>
        /// The index is marshaled as a VARIANT, and the result is returned as the _CodePane
        /// interface rather than the CodePane class.
        /// </summary>
        [DispId(0)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern _CodePane Item([In, MarshalAs(UnmanagedType.Struct)] object index);

        /// <summary>
        /// Uses the same enumerator member and custom marshaler as Addins.GetEnumerator.
        /// </summary>
        [DispId(-4)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType = "System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers")]
        public virtual extern System.Collections.IEnumerator GetEnumerator();
    }
}
