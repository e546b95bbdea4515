/*
 * Checks the event provider that the events interface names, against a fake container that is also
 * its own connection point and records every advised sink and unadvised cookie. A remove before
 * any add does nothing, and each add advises a separate sink. Removing a handler unadvises only
 * its first sink, and Dispose unadvises the rest.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using WebcamCaptureLib;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class EventProviderTests {
    /// <summary>A connection point container with one connection point that records its sinks.</summary>
    private class ConnectionPoint : UCOMIConnectionPointContainer, UCOMIConnectionPoint {
        public readonly Dictionary<int, _DWebcamCaptureEvents> Sinks = new Dictionary<int, _DWebcamCaptureEvents>();
        public readonly List<int> Unadvised = new List<int>();
        public Guid Asked;

        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { Asked = riid; ppCP = this; }
        /// <summary>
        /// Cookies run 1, 2, 3 as long as each Unadvise drops one sink: three advises and one
        /// unadvise give 2 + 1 + 1 = 4 as the next cookie.
        /// </summary>
        public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = Sinks.Count + Unadvised.Count + 1; Sinks.Add(pdwCookie, (_DWebcamCaptureEvents)pUnkSink); }
        public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); Unadvised.Add(dwCookie); }
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotImplementedException(); }
        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { throw new NotImplementedException(); }
        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotImplementedException(); }
    }

    /// <summary>The provider as the COM runtime creates it: named by the events interface.</summary>
    private static _DWebcamCaptureEvents_Event CreateProvider(ConnectionPoint connectionPoint) {
        // The provider type is internal, so it is reached through the attribute and built with the
        // container as its only constructor argument.
        Type provider = typeof(_DWebcamCaptureEvents_Event).GetCustomAttribute<ComEventInterfaceAttribute>().EventProvider;
        return (_DWebcamCaptureEvents_Event)Activator.CreateInstance(provider, connectionPoint);
    }

    [Fact]
    public void EachHandlerGetsItsOwnSinkAndRemoveUnadvisesOnlyTheFirstMatchOrNothing() {
        var cp = new ConnectionPoint();
        var events = CreateProvider(cp);
        var calls = new List<string>();
        _DWebcamCaptureEvents_ClickEventHandler click = () => calls.Add("click");
        events.Click -= click;
        events.Click += click;
        events.Click += click;
        events.MouseDown += (button, shift, x, y) => calls.Add("down " + button + " " + shift + " " + x + " " + y);

        Assert.Equal(typeof(_DWebcamCaptureEvents).GUID, cp.Asked);
        Assert.Equal(3, cp.Sinks.Count);
        // Every sink gets both calls, but the expected list has one entry per sink, because each
        // sink forwards only the event whose handler it holds.
        foreach (_DWebcamCaptureEvents sink in cp.Sinks.Values) {
            sink.Click();
            sink.MouseDown(1, 2, 30, 40);
        }
        Assert.Equal(new[] { "click", "click", "down 1 2 30 40" }, calls);

        events.Click -= click;
        // Cookie 1 belongs to the first click sink; the second click subscription keeps cookie 2.
        Assert.Equal(new[] { 1 }, cp.Unadvised);
        Assert.Equal(new[] { 2, 3 }, cp.Sinks.Keys);

        ((IDisposable)events).Dispose();
        Assert.Equal(new[] { 1, 2, 3 }, cp.Unadvised);
        Assert.Empty(cp.Sinks);
    }
}
