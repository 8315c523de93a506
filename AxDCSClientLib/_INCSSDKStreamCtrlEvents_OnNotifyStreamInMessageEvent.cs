/*
 * Defines the handler delegate for OnNotifyStreamInMessage and its argument object, which carries
 * two ints, uCatagory and uMsg, set by the constructor.
 */
namespace AxDCSClientLib
{
    public delegate void _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler(object sender, _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEvent e);
    
    /// <summary>
    ///Support class for the _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler delegate
    ///</summary>
    public class _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEvent
    {
        
        /// <summary>
        /// Public mutable fields, so handlers can read or overwrite them.
        /// </summary>
        public int uCatagory;
        
        public int uMsg;
        
        public _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEvent(int uCatagory, int uMsg)
        {
            this.uCatagory = uCatagory;
            this.uMsg = uMsg;
        }
    }
}
