using System;
using AxDCSClientLib;

namespace StreamEvent
{
    /// <summary>
    /// Raises OnNotifyStreamInMessage through the control's multicaster, as the ActiveX control
    /// would, and prints what the handler got. Needs a display (Windows Forms).
    /// </summary>
    internal static class Program
    {
        [STAThread]
        private static void Main()
        {
            using (var ctrl = new AxNCSSDKStreamCtrl())
            {
                ctrl.OnNotifyStreamInMessage += (sender, e) =>
                    Console.WriteLine("OnNotifyStreamInMessage: sender is the control: {0}, uCatagory={1}, uMsg={2}",
                        sender == ctrl, e.uCatagory, e.uMsg);
                new AxNCSSDKStreamCtrlEventMulticaster(ctrl).OnNotifyStreamInMessage(1, 1001);
            }
        }
    }
}
