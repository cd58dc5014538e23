/*
 * Builds one managed object that is both the connection point container and the connection point,
 * and gives it to __SGraph_EventProvider. Through it, the tests check how adding and removing
 * handlers turns into Advise and Unadvise calls. The object records the interface id it was asked
 * for and hands out rising cookies. It keeps each sink under its cookie, so a test can count the
 * live sinks and fire Click and DblClick through every one of them.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using SmartGraph;
using Xunit;

/// <summary>
/// The event provider's bookkeeping against a connection point written here. Removing the last
/// sink releases the connection point through Marshal.ReleaseComObject, which refuses a managed
/// object, so these tests keep one sink advised.
/// </summary>
public class EventProviderTests
{
    private class ConnectionPoint : UCOMIConnectionPointContainer, UCOMIConnectionPoint
    {
        /// <summary>
        /// The dictionary is keyed by cookie, so Unadvise removes only the sink that was advised
        /// under that cookie.
        /// </summary>
        public readonly Dictionary<int, __SGraph> Sinks = new Dictionary<int, __SGraph>();
        public Guid Found;
        private int lastCookie;

        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { Found = riid; ppCP = this; }
        /// <summary>
        /// The first cookie is 1, and each later Advise gets one more, so no cookie repeats within
        /// one instance.
        /// </summary>
        public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = ++lastCookie; Sinks.Add(pdwCookie, (__SGraph)pUnkSink); }
        public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); }
        /// <summary>
        /// The sinks are copied first, so a handler that advises or unadvises while events fire
        /// can't break the enumeration. Each sink gets Click and then DblClick.
        /// </summary>
        public void ClickAndDblClick() { foreach (var sink in new List<__SGraph>(Sinks.Values)) { sink.Click(); sink.DblClick(); } }
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { throw new NotSupportedException(); }
        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotSupportedException(); }
    }

    [Fact]
    public void EachHandlerGetsItsOwnSinkUntilRemoved()
    {
        var point = new ConnectionPoint();
        var provider = new __SGraph_EventProvider(point);
        var calls = new List<string>();
        __SGraph_ClickEventHandler click = () => calls.Add("Click");
        provider.Click += click;
        provider.DblClick += () => calls.Add("DblClick");

        // The provider must look up the connection point by the GUID of the source interface
        // __SGraph.
        Assert.Equal(typeof(__SGraph).GUID, point.Found);
        point.ClickAndDblClick();
        Assert.Equal(new[] { "Click", "DblClick" }, calls);

        calls.Clear();
        provider.Click -= click;
        point.ClickAndDblClick();
        // Only the Click handler's sink was unadvised. The DblClick handler keeps its own sink and
        // still fires.
        Assert.Equal(new[] { "DblClick" }, calls);
    }

    [Fact]
    public void RemovingAHandlerNeverAddedChangesNothing()
    {
        var point = new ConnectionPoint();
        var provider = new __SGraph_EventProvider(point);
        // Each lambda here is a new delegate that equals none that was added, so these removals
        // are expected to leave the single Click sink in place.
        provider.DblClick -= () => { };
        provider.Click += () => { };

        provider.Click -= () => { };
        provider.Resize -= () => { };

        Assert.Single(point.Sinks);
    }

    [Fact]
    public void DisposeUnadvisesEverySinkAndSwallowsTheRefusedRelease()
    {
        var point = new ConnectionPoint();
        var provider = new __SGraph_EventProvider(point);
        provider.Click += () => { };
        provider.InitProperties += () => { };

        provider.Dispose();

        Assert.Empty(point.Sinks);
        // The test expects an add after Dispose to advise a new sink through the container, which
        // Cleanup leaves in place.
        provider.Resize += () => { };
        Assert.Single(point.Sinks);
    }
}
