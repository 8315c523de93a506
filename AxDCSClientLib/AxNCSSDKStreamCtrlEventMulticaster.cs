/*
 * Relays stream-in notifications from the COM event interface to the wrapping control, which
 * raises them as .NET events.
 */
namespace AxDCSClientLib
{
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class AxNCSSDKStreamCtrlEventMulticaster : DCSClientLib._INCSSDKStreamCtrlEvents
    {
        private AxNCSSDKStreamCtrl parent;
        public AxNCSSDKStreamCtrlEventMulticaster(AxNCSSDKStreamCtrl parent)
        {
            this.parent = parent;
        }
        public virtual void OnNotifyStreamInMessage(int uCatagory, int uMsg)
        {
            _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEvent evt = new _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEvent(uCatagory, uMsg);
            // Passes the parent as sender, so handlers see the wrapper control rather than this
            // multicaster.
            parent.RaiseOnOnNotifyStreamInMessage(parent, evt);
        }
    }
}
