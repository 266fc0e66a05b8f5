// Stand-in for the Visual Basic editor (the host that hands out VBIDE's event sources): no editor can
// be had here. It hands out ReferencesEvents, References and CommandBarEvents objects that are
// their own connection point containers, as the editor's COM objects are; their connection points
// advise and unadvise sinks, and the editor raises ItemAdded, ItemRemoved and Click to the sinks
// advised.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;

namespace VBIDE.StandIn
{
    public class Editor
    {
        readonly EditorReferencesEvents referencesEvents = new EditorReferencesEvents();
        readonly EditorReferences references = new EditorReferences();
        readonly EditorCommandBarEvents commandBarEvents = new EditorCommandBarEvents();

        public ReferencesEvents ReferencesEvents { get { return referencesEvents; } }
        public References References { get { return references; } }
        public CommandBarEvents CommandBarEvents { get { return commandBarEvents; } }

        // Sinks advised on all the editor's connection points.
        public int Advised
        {
            get { return referencesEvents.Point.Sinks.Count + references.Point.Sinks.Count + commandBarEvents.Point.Sinks.Count; }
        }

        public void AddReference(Reference reference)
        {
            foreach (_dispReferencesEvents sink in referencesEvents.Point.Sinks.Values.ToList()) sink.ItemAdded(reference);
            foreach (_dispReferences_Events sink in references.Point.Sinks.Values.ToList()) sink.ItemAdded(reference);
        }

        public void RemoveReference(Reference reference)
        {
            foreach (_dispReferencesEvents sink in referencesEvents.Point.Sinks.Values.ToList()) sink.ItemRemoved(reference);
            foreach (_dispReferences_Events sink in references.Point.Sinks.Values.ToList()) sink.ItemRemoved(reference);
        }

        // Clicks a command bar control; gives back what the handlers set for handled and CancelDefault.
        public bool[] Click(object commandBarControl)
        {
            bool handled = false, cancelDefault = false;
            foreach (_dispCommandBarControlEvents sink in commandBarEvents.Point.Sinks.Values.ToList())
                sink.Click(commandBarControl, ref handled, ref cancelDefault);
            return new[] { handled, cancelDefault };
        }
    }

    public class ConnectionPoint : UCOMIConnectionPoint
    {
        readonly Guid iid;
        readonly UCOMIConnectionPointContainer container;
        int lastCookie;
        public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();

        public ConnectionPoint(Type events, UCOMIConnectionPointContainer container)
        {
            iid = events.GUID;
            this.container = container;
        }

        /// <summary>
        /// Any object is stored as a sink without a check of its interface, whereas a COM
        /// connection point's Advise queries the sink for the event interface and fails with
        /// CONNECT_E_CANNOTCONNECT when the sink lacks it.
        /// </summary>
        public void Advise(object pUnkSink, out int pdwCookie)
        {
            pdwCookie = ++lastCookie;
            Sinks.Add(pdwCookie, pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            // An unknown cookie throws ArgumentException in this stub, whereas COM's Unadvise
            // returns CONNECT_E_NOCONNECTION, which .NET interop raises as a COMException.
            if (!Sinks.Remove(dwCookie)) throw new ArgumentException("no sink is advised with cookie " + dwCookie);
        }

        public void GetConnectionInterface(out Guid pIID) { pIID = iid; }
        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { ppCPC = container; }
        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotSupportedException(); }

        public static void Find(ConnectionPoint point, ref Guid riid, out UCOMIConnectionPoint ppCP)
        {
            if (riid != point.iid) throw new COMException("no connection point for " + riid, unchecked((int)0x80040200));
            ppCP = point;
        }
    }

    class EditorReferencesEvents : ReferencesEvents, UCOMIConnectionPointContainer
    {
        public readonly ConnectionPoint Point;
        public EditorReferencesEvents() { Point = new ConnectionPoint(typeof(_dispReferencesEvents), this); }
        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { ConnectionPoint.Find(Point, ref riid, out ppCP); }
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
    }

    class EditorReferences : References, UCOMIConnectionPointContainer
    {
        public readonly ConnectionPoint Point;
        public EditorReferences() { Point = new ConnectionPoint(typeof(_dispReferences_Events), this); }
        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { ConnectionPoint.Find(Point, ref riid, out ppCP); }
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
    }

    class EditorCommandBarEvents : CommandBarEvents, UCOMIConnectionPointContainer
    {
        public readonly ConnectionPoint Point;
        public EditorCommandBarEvents() { Point = new ConnectionPoint(typeof(_dispCommandBarControlEvents), this); }
        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { ConnectionPoint.Find(Point, ref riid, out ppCP); }
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
    }
}
