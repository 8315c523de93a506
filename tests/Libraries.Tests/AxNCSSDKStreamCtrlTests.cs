using System.Collections.Generic;
using System.Windows.Forms;
using AxDCSClientLib;
using Xunit;

namespace Libraries.Tests
{
    /// <summary>
    /// The wrapper without its ActiveX control (Mono has no AxHost activation): the multicaster
    /// stands in for the control firing its event.
    /// </summary>
    public class AxNCSSDKStreamCtrlTests
    {
        [Fact]
        public void MulticasterRaisesEventOnEveryHandlerWithControlAsSender()
        {
            using (var ctrl = new AxNCSSDKStreamCtrl())
            {
                var got = new List<string>();
                ctrl.OnNotifyStreamInMessage += (s, e) => got.Add("1:" + (s == ctrl) + ":" + e.uCatagory + ":" + e.uMsg);
                ctrl.OnNotifyStreamInMessage += (s, e) => got.Add("2:" + (s == ctrl) + ":" + e.uCatagory + ":" + e.uMsg);
                new AxNCSSDKStreamCtrlEventMulticaster(ctrl).OnNotifyStreamInMessage(3, -70000);
                Assert.Equal(new[] { "1:True:3:-70000", "2:True:3:-70000" }, got);
            }
        }

        [Fact]
        public void MulticasterWithoutHandlerDoesNothing()
        {
            using (var ctrl = new AxNCSSDKStreamCtrl())
            {
                Assert.Null(Record.Exception(() => new AxNCSSDKStreamCtrlEventMulticaster(ctrl).OnNotifyStreamInMessage(1, 2)));
            }
        }

        [Fact]
        public void MembersBeforeControlExistsThrowInvalidActiveXState()
        {
            using (var ctrl = new AxNCSSDKStreamCtrl())
            {
                Assert.Throws<AxHost.InvalidActiveXStateException>(() => ctrl.RemoteHost);
                Assert.Throws<AxHost.InvalidActiveXStateException>(() => ctrl.RemotePort = 80);
                Assert.Throws<AxHost.InvalidActiveXStateException>(() => ctrl.LiveStreamIn(0));
                Assert.Throws<AxHost.InvalidActiveXStateException>(() => ctrl.StopLiveStreamIn(0));
                int cx, cy;
                Assert.Throws<AxHost.InvalidActiveXStateException>(() => ctrl.GetVideoResolution(out cx, out cy));
            }
        }
    }
}
