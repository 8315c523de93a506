using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using DCSClientLib;
using Xunit;

namespace Libraries.Tests
{
    /// <summary>
    /// The control's side of the events: hands out one connection point and numbers the sinks
    /// advised to it.
    /// </summary>
    internal sealed class FakeControl : IConnectionPointContainer, IConnectionPoint
    {
        public int Lookups;
        public Guid LookedUp;
        public readonly Dictionary<int, _INCSSDKStreamCtrlEvents> Sinks = new Dictionary<int, _INCSSDKStreamCtrlEvents>();
        public readonly List<int> Unadvised = new List<int>();
        public bool RefuseAdvise;
        private int nextCookie = 1;

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP)
        {
            Lookups++;
            LookedUp = riid;
            ppCP = this;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            // CONNECT_E_ADVISELIMIT
            if (RefuseAdvise) throw new COMException("advise limit", unchecked((int)0x80040201));
            pdwCookie = nextCookie++;
            Sinks.Add(pdwCookie, (_INCSSDKStreamCtrlEvents)pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            Unadvised.Add(dwCookie);
            Sinks.Remove(dwCookie);
        }

        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) { throw new NotImplementedException(); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotImplementedException(); }
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) { throw new NotImplementedException(); }
        public void EnumConnections(out IEnumConnections ppEnum) { throw new NotImplementedException(); }
    }

    /// <summary>
    /// Only paths that keep a sink attached: after the last removal the provider releases the
    /// connection point, which needs a real COM object.
    /// </summary>
    public class EventProviderTests
    {
        private readonly FakeControl control = new FakeControl();
        private readonly List<string> got = new List<string>();
        private readonly _INCSSDKStreamCtrlEvents_Event provider;
        private readonly _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler h1, h2;

        public EventProviderTests()
        {
            provider = new _INCSSDKStreamCtrlEvents_EventProvider(control);
            h1 = (c, m) => got.Add("h1:" + c + ":" + m);
            h2 = (c, m) => got.Add("h2:" + c + ":" + m);
        }

        [Fact]
        public void HandlersGetOwnCookiesOnOneConnectionPoint()
        {
            provider.OnNotifyStreamInMessage += h1;
            provider.OnNotifyStreamInMessage += h2;
            Assert.Equal(1, control.Lookups);
            Assert.Equal(typeof(_INCSSDKStreamCtrlEvents).GUID, control.LookedUp);
            Assert.Equal(new[] { 1, 2 }, control.Sinks.Keys);
            control.Sinks[1].OnNotifyStreamInMessage(5, 6);
            control.Sinks[2].OnNotifyStreamInMessage(7, 8);
            Assert.Equal(new[] { "h1:5:6", "h2:7:8" }, got);

            provider.OnNotifyStreamInMessage -= h1;
            Assert.Equal(new[] { 1 }, control.Unadvised);
            Assert.Equal(new[] { 2 }, control.Sinks.Keys);
        }

        [Fact]
        public void RemovingUnknownHandlerChangesNothing()
        {
            provider.OnNotifyStreamInMessage -= h2;
            Assert.Equal(0, control.Lookups);
            provider.OnNotifyStreamInMessage += h1;
            provider.OnNotifyStreamInMessage -= h2;
            Assert.Empty(control.Unadvised);
            Assert.Equal(new[] { 1 }, control.Sinks.Keys);
        }

        [Fact]
        public void HandlerAddedTwiceNeedsTwoRemovals()
        {
            provider.OnNotifyStreamInMessage += h1;
            provider.OnNotifyStreamInMessage += h1;
            provider.OnNotifyStreamInMessage += h2;
            provider.OnNotifyStreamInMessage -= h1;
            Assert.Equal(new[] { 1 }, control.Unadvised);
            provider.OnNotifyStreamInMessage -= h1;
            Assert.Equal(new[] { 1, 2 }, control.Unadvised);
            provider.OnNotifyStreamInMessage -= h1;
            Assert.Equal(new[] { 1, 2 }, control.Unadvised);
            Assert.Equal(new[] { 3 }, control.Sinks.Keys);
        }

        [Fact]
        public void RefusedAdviseThrowsAndKeepsNoSink()
        {
            provider.OnNotifyStreamInMessage += h1;
            control.RefuseAdvise = true;
            Assert.Throws<COMException>(() => provider.OnNotifyStreamInMessage += h2);
            provider.OnNotifyStreamInMessage -= h2;
            Assert.Empty(control.Unadvised);
            Assert.Equal(new[] { 1 }, control.Sinks.Keys);
        }
    }
}
