// Example on the editor stand-in: a handler for each event of ReferencesEvents, References and
// CommandBarEvents, the events raised, the handlers removed, the objects disposed.
using System;
using VBIDE;
using VBIDE.StandIn;

static class Program
{
    /// <summary>
    /// Reference is subclassed only to override ToString, so the handlers, which join r into a
    /// string, print Name instead of the type name.
    /// </summary>
    class NamedReference : Reference
    {
        public string Name;
        public override string ToString() { return Name; }
    }

    static void Main()
    {
        var editor = new Editor();
        var referencesEvents = (_dispReferencesEvents_Event)editor.ReferencesEvents;
        var references = (_dispReferences_Events_Event)editor.References;
        var commandBarEvents = (_dispCommandBarControlEvents_Event)editor.CommandBarEvents;

        // Each handler is kept in a local so that the same delegate can be passed to -= later.
        _dispReferencesEvents_ItemAddedEventHandler added = r => Console.WriteLine("ReferencesEvents.ItemAdded: " + r);
        _dispReferencesEvents_ItemRemovedEventHandler removed = r => Console.WriteLine("ReferencesEvents.ItemRemoved: " + r);
        _dispReferences_Events_ItemAddedEventHandler referenceAdded = r => Console.WriteLine("References.ItemAdded: " + r);
        _dispReferences_Events_ItemRemovedEventHandler referenceRemoved = r => Console.WriteLine("References.ItemRemoved: " + r);
        // The parameters are typed explicitly because a lambda with ref parameters cannot use
        // implicit types here.
        _dispCommandBarControlEvents_ClickEventHandler click = (object control, ref bool handled, ref bool cancelDefault) =>
        {
            Console.WriteLine("CommandBarEvents.Click: " + control);
            // handled is a ref parameter, so setting it hands true back to whoever raised Click,
            // while cancelDefault keeps the value it came in with.
            handled = true;
        };

        referencesEvents.ItemAdded += added;
        referencesEvents.ItemRemoved += removed;
        references.ItemAdded += referenceAdded;
        references.ItemRemoved += referenceRemoved;
        commandBarEvents.Click += click;
        Console.WriteLine("Sinks advised: " + editor.Advised);

        // One instance is added and then removed, so both events in each pair get the same
        // reference.
        var stdole = new NamedReference { Name = "stdole" };
        editor.AddReference(stdole);
        editor.RemoveReference(stdole);
        Console.WriteLine("Click handled: " + editor.Click("Run Macro")[0]);

        // Only three handlers go: removed stays on referencesEvents and referenceAdded stays on
        // references, while commandBarEvents keeps none, so the second Click call runs no handler
        // from this code.
        referencesEvents.ItemAdded -= added;
        references.ItemRemoved -= referenceRemoved;
        commandBarEvents.Click -= click;
        Console.WriteLine("After removing three handlers, sinks advised: " + editor.Advised);
        editor.AddReference(stdole);
        editor.RemoveReference(stdole);
        Console.WriteLine("Click handled: " + editor.Click("Run Macro")[0]);

        editor.ReferencesEvents.Dispose();
        editor.References.Dispose();
        editor.CommandBarEvents.Dispose();
        Console.WriteLine("After Dispose, sinks advised: " + editor.Advised);
    }
}
