namespace DCSClientLib {
    
    
    /// <summary>
    ///_INCSSDKStreamCtrlEvents_EventProvider
    /// </summary>
    internal sealed partial class _INCSSDKStreamCtrlEvents_EventProvider : _INCSSDKStreamCtrlEvents_Event, System.IDisposable {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        private System.Collections.ArrayList m_aEventSinkHelpers = null;

        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint = null;

        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
            System.Guid tmp;
            tmp = new System.Guid(new byte[] {
                        25,
                        198,
                        119,
                        65,
                        79,
                        113,
                        160,
                        65,
                        170,
                        51,
                        58,
                        109,
                        229,
                        180,
                        55,
                        135});
            System.Guid tmp_0 = tmp;
            this.m_ConnectionPointContainer.FindConnectionPoint(ref tmp_0, out pConnectionPoint);
            this.m_ConnectionPoint = ((System.Runtime.InteropServices.ComTypes.IConnectionPoint)(pConnectionPoint));
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// The connection point is looked up only on the first subscription. Each handler gets its
        /// own sink and advise cookie.
        /// </summary>
        public void add_OnNotifyStreamInMessage(_INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler handler) {
            // Add and remove both lock this instance, so list and connection changes never
            // interleave.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _INCSSDKStreamCtrlEvents_SinkHelper eventSinkHelper = new _INCSSDKStreamCtrlEvents_SinkHelper();
                int cookie = 0;
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                // The cookie is kept so that Unadvise detaches exactly this sink later.
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_OnNotifyStreamInMessageDelegate = handler;
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Only the first sink whose delegate equals the handler is removed, so a handler added
        /// twice needs two removals. An unknown handler changes nothing.
        /// </summary>
        public void remove_OnNotifyStreamInMessage(_INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler handler) {
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_aEventSinkHelpers != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do  {
                            _INCSSDKStreamCtrlEvents_SinkHelper eventSinkHelper = ((_INCSSDKStreamCtrlEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            if (((eventSinkHelper.m_OnNotifyStreamInMessageDelegate != null) 
                                        && (eventSinkHelper.m_OnNotifyStreamInMessageDelegate.Equals(handler) == true))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                                // count is taken before RemoveAt, so count > 1 means other sinks
                                // are still attached and the connection stays open.
                                if ((count > 1)) {
                                    break;
                                }
                                // The last sink is gone, so the connection point is released. Both
                                // fields are nulled so the next add runs Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                }
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Throws InvalidCastException if container does not implement IConnectionPointContainer.
        /// </summary>
        public _INCSSDKStreamCtrlEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }

        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
