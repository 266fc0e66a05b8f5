/*
 * Tests the event wiring of the VBIDE Editor. Handlers are attached to the event interfaces of its
 * ReferencesEvents, References and CommandBarEvents objects, and AddReference, RemoveReference and
 * Click fire them. Each handler appends to heard, and the tests check that sequence along with
 * editor.Advised, which must drop to zero once every handler is removed or its object disposed.
 * xUnit builds a new instance for each test, so editor, reference and heard start fresh every
 * time.
 */
using System.Collections.Generic;
using VBIDE;
using VBIDE.StandIn;
using Xunit;

public class VBIDETests
{
    /// <summary>
    /// A concrete Reference with no members of its own. Handlers compare against this exact
    /// instance and record "?" for any other.
    /// </summary>
    class TestReference : Reference { }

    readonly Editor editor = new Editor();
    readonly Reference reference = new TestReference();
    readonly List<string> heard = new List<string>();

    [Fact]
    public void ReferencesEventsReachTheirHandlersUntilRemoved()
    {
        var events = (_dispReferencesEvents_Event)editor.ReferencesEvents;
        _dispReferencesEvents_ItemAddedEventHandler added = r => heard.Add(r == reference ? "added" : "?");
        _dispReferencesEvents_ItemRemovedEventHandler removed = r => heard.Add(r == reference ? "removed" : "?");
        events.ItemAdded += added;
        events.ItemRemoved += removed;
        editor.AddReference(reference);
        editor.RemoveReference(reference);
        // Once ItemAdded is unhooked, the next add is silent but the remove still records
        // "removed". After ItemRemoved is unhooked as well, the final remove records nothing,
        // giving added, removed, removed.
        events.ItemAdded -= added;
        editor.AddReference(reference);
        editor.RemoveReference(reference);
        events.ItemRemoved -= removed;
        editor.RemoveReference(reference);

        Assert.Equal(new[] { "added", "removed", "removed" }, heard);
        Assert.Equal(0, editor.Advised);
    }

    [Fact]
    public void ReferencesCollectionEventsReachTheirHandlersUntilRemoved()
    {
        var events = (_dispReferences_Events_Event)editor.References;
        _dispReferences_Events_ItemAddedEventHandler added = r => heard.Add(r == reference ? "added" : "?");
        _dispReferences_Events_ItemRemovedEventHandler removed = r => heard.Add(r == reference ? "removed" : "?");
        events.ItemAdded += added;
        events.ItemRemoved += removed;
        editor.AddReference(reference);
        editor.RemoveReference(reference);
        // Here the order is reversed: dropping ItemRemoved first lets the second add record
        // "added" while its remove stays silent. After ItemAdded is dropped, the last add records
        // nothing.
        events.ItemRemoved -= removed;
        editor.AddReference(reference);
        editor.RemoveReference(reference);
        events.ItemAdded -= added;
        editor.AddReference(reference);

        Assert.Equal(new[] { "added", "removed", "added" }, heard);
        Assert.Equal(0, editor.Advised);
    }

    [Fact]
    public void ClickReachesItsHandlerWhichSetsHandledAndCancelDefault()
    {
        var events = (_dispCommandBarControlEvents_Event)editor.CommandBarEvents;
        _dispCommandBarControlEvents_ClickEventHandler click = (object control, ref bool handled, ref bool cancelDefault) =>
        {
            heard.Add((string)control);
            handled = true;
            cancelDefault = true;
        };
        events.Click += click;
        // Click returns handled and cancelDefault as the handlers left them, so with this handler
        // attached both come back true.
        Assert.Equal(new[] { true, true }, editor.Click("Run"));
        events.Click -= click;
        // With no handler attached, both flags stay false and heard keeps only the first "Run".
        Assert.Equal(new[] { false, false }, editor.Click("Run"));
        Assert.Equal(new[] { "Run" }, heard);
    }

    [Fact]
    public void DisposeUnadvisesEverySinkAndLaterHandlersConnectAgain()
    {
        ((_dispReferencesEvents_Event)editor.ReferencesEvents).ItemAdded += r => heard.Add("events");
        ((_dispReferencesEvents_Event)editor.ReferencesEvents).ItemRemoved += r => heard.Add("events");
        ((_dispReferences_Events_Event)editor.References).ItemAdded += r => heard.Add("references");
        ((_dispCommandBarControlEvents_Event)editor.CommandBarEvents).Click += (object c, ref bool h, ref bool d) => heard.Add("click");
        // Advised counts all four handlers, even though two of them share the ReferencesEvents
        // object.
        Assert.Equal(4, editor.Advised);

        // Disposing each event object drops all of its handlers, so Advised returns to zero and
        // the add and click that follow reach none of them.
        editor.ReferencesEvents.Dispose();
        editor.References.Dispose();
        editor.CommandBarEvents.Dispose();
        Assert.Equal(0, editor.Advised);
        editor.AddReference(reference);
        editor.Click("Run");
        Assert.Empty(heard);

        ((_dispReferencesEvents_Event)editor.ReferencesEvents).ItemAdded += r => heard.Add("again");
        editor.AddReference(reference);
        Assert.Equal(new[] { "again" }, heard);
    }
}
