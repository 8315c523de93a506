/*
 * Declares the managed view of a COM stream control, a dispatch interface of connection, recording
 * and snapshot properties and calls, and wires the control's one outgoing event to .NET delegates.
 * A handler subscribed through _INCSSDKStreamCtrlEvents_Event reaches the event provider. On first
 * use the provider finds the control's connection point for the event interface, then advises a
 * new sink helper for each handler. The control calls each sink, which passes the category and
 * message on to its stored delegate. Removing a handler unadvises its sink, Finalize unadvises any
 * that remain, and add, remove and Finalize all lock on the provider instance.
 */
namespace DCSClientLib {
    
    
    /// <summary>
    /// Dispatch interface of the stream control. Its IID is given by no file here, so the one
    /// below is a placeholder; the DispIds are those of the wrapper's attributes.
    /// </summary>
    [System.Runtime.InteropServices.Guid("6c1bd6e4-5d2f-4a57-9e1c-2b7f0d3c8a41")]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.ComImport()]
    public interface INCSSDKStreamCtrl {
        /// <summary>
        /// -515 is the standard stock DispId for a control's window handle, so this reads the
        /// control's HWND property.
        /// </summary>
        [System.Runtime.InteropServices.DispId(-515)]
        int HWND { get; }
        
        [System.Runtime.InteropServices.DispId(1)]
        string RemoteHost { get; set; }
        
        [System.Runtime.InteropServices.DispId(2)]
        int RemotePort { get; set; }
        
        [System.Runtime.InteropServices.DispId(3)]
        string Username { get; set; }
        
        [System.Runtime.InteropServices.DispId(4)]
        string Password { get; set; }
        
        [System.Runtime.InteropServices.DispId(5)]
        int RemoteModel { get; set; }
        
        [System.Runtime.InteropServices.DispId(6)]
        int StreamType { get; set; }
        
        [System.Runtime.InteropServices.DispId(7)]
        string Proxy { get; set; }
        
        [System.Runtime.InteropServices.DispId(8)]
        int ProxyPort { get; set; }
        
        [System.Runtime.InteropServices.DispId(11)]
        string StoringPath { get; set; }
        
        [System.Runtime.InteropServices.DispId(12)]
        int RecordLoop { get; set; }
        
        [System.Runtime.InteropServices.DispId(13)]
        int ProxyEnabled { get; set; }
        
        [System.Runtime.InteropServices.DispId(14)]
        int ReservedDiskFreeSpace { get; set; }
        
        [System.Runtime.InteropServices.DispId(15)]
        int RecordingFileInterval { get; set; }
        
        [System.Runtime.InteropServices.DispId(16)]
        int IntervalType { get; set; }
        
        [System.Runtime.InteropServices.DispId(26)]
        string SpecifiedBypass { get; set; }
        
        [System.Runtime.InteropServices.DispId(27)]
        int BypassEnabled { get; set; }
        
        int SetMsgDrainedWnd(int drainedWnd);
        
        int Snapshot();
        
        int RecordStreamIn(int aVOption);
        
        void StopRecordStreamIn(int aVOption);
        
        int IsOnLiveStreamIn(int aVOption);
        
        int IsOnRecordStreamIn(int aVOption);
        
        int SnapshotToFile(string filepath);
        
        /// <summary>
        /// The resolution comes back through the two out parameters, not through the int return.
        /// </summary>
        int GetVideoResolution(out int pCx, out int pCy);
        
        int LiveStreamIn(int aVOption);
        
        void StopLiveStreamIn(int aVOption);
        
        int SetVideoWindowOwner(int owner);
    }
    
    /// <summary>
    /// Event interface of the stream control; its IID is the one Init() builds from 16 bytes.
    /// </summary>
    [System.Runtime.InteropServices.Guid("4177c619-714f-41a0-aa33-3a6de5b43787")]
    [System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    [System.Runtime.InteropServices.ComImport()]
    public interface _INCSSDKStreamCtrlEvents {
        /// <summary>
        /// The control calls the sink through IDispatch with this id, so it must match the id the
        /// control uses when it fires the event.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        void OnNotifyStreamInMessage(int uCatagory, int uMsg);
    }
    
    /// <summary>
    /// The signature matches the event method, so the sink can pass both ints straight on.
    /// </summary>
    public delegate void _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler(int uCatagory, int uMsg);
    
    /// <summary>
    /// ComEventInterface ties this event interface to the source interface and to the provider
    /// class that carries add and remove calls.
    /// </summary>
    [System.Runtime.InteropServices.ComEventInterface(typeof(_INCSSDKStreamCtrlEvents), typeof(_INCSSDKStreamCtrlEvents_EventProvider))]
    public interface _INCSSDKStreamCtrlEvents_Event {
        event _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler OnNotifyStreamInMessage;
    }
    
    /// <summary>
    /// The sink handed to the connection point: each call is passed on to its delegate.
    /// </summary>
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public sealed class _INCSSDKStreamCtrlEvents_SinkHelper : _INCSSDKStreamCtrlEvents {
        /// <summary>
        /// Holds the cookie returned by Advise, which Unadvise needs to detach this exact sink.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// Holds the handler this sink forwards to; remove_ compares it with the handler passed in
        /// to find the sink to detach.
        /// </summary>
        public _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler m_OnNotifyStreamInMessageDelegate;
        
        /// <summary>
        /// The constructor is internal, so sinks can only be created inside this assembly, as the
        /// provider does.
        /// </summary>
        internal _INCSSDKStreamCtrlEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_OnNotifyStreamInMessageDelegate = null;
        }
        
        public void OnNotifyStreamInMessage(int uCatagory, int uMsg) {
            // A sink whose delegate is still null drops the call; add_ runs Advise before setting
            // the delegate, so this guard covers that gap.
            if ((this.m_OnNotifyStreamInMessageDelegate != null)) {
                this.m_OnNotifyStreamInMessageDelegate(uCatagory, uMsg);
            }
        }
    }
    /// <summary>
    ///_INCSSDKStreamCtrlEvents_EventProvider
    /// </summary>
    internal sealed partial class _INCSSDKStreamCtrlEvents_EventProvider : _INCSSDKStreamCtrlEvents_Event, System.IDisposable {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;

        private System.Collections.ArrayList m_aEventSinkHelpers = null;

        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint = null;

        /// <summary>
        /// add_ calls this lazily when no connection point is held: it asks the container for the
        /// event interface's point and starts an empty sink list.
        /// </summary>
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pConnectionPoint = null;
            System.Guid iid;
            // The Guid(byte[]) constructor throws unless the array holds exactly 16 bytes.
            iid = new System.Guid(new byte[] {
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
            // A failing result surfaces as an exception before the assignment below, leaving
            // m_ConnectionPoint null so the next add_ calls Init again.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref iid, out pConnectionPoint);
            this.m_ConnectionPoint = pConnectionPoint;
            // The list is created here alongside the connection point, and remove_ drops it
            // together with the point.
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        /// <summary>
        /// Each handler gets its own sink and its own Advise, so adding the same handler twice
        /// gives two sinks and two calls per event.
        /// </summary>
        public void add_OnNotifyStreamInMessage(_INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler handler) {
            // Locking on the provider serializes this with remove_ and Finalize, which change the
            // same list and connection point.
            System.Threading.Monitor.Enter(this);
            try {
                if ((this.m_ConnectionPoint == null)) {
                    this.Init();
                }
                _INCSSDKStreamCtrlEvents_SinkHelper eventSinkHelper = new _INCSSDKStreamCtrlEvents_SinkHelper();
                int cookie = 0;
                // If Advise throws, the sink never reaches the list, so nothing is left to
                // unadvise later.
                this.m_ConnectionPoint.Advise(eventSinkHelper, out cookie);
                eventSinkHelper.m_dwCookie = cookie;
                eventSinkHelper.m_OnNotifyStreamInMessageDelegate = handler;
                // The list keeps the sink reachable while it is advised and keeps its cookie for
                // Unadvise.
                this.m_aEventSinkHelpers.Add(eventSinkHelper);
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }

        /// <summary>
        /// Detaches only the first sink whose delegate equals the handler. Delegate equality
        /// compares target and method, so an equivalent delegate instance also matches. A handler
        /// with no matching sink is ignored.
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
                                // count is the size before removal: with 3 sinks, removing one
                                // leaves 2 and the point stays in use; with 1 sink, the list is
                                // now empty and control falls through to the release.
                                if ((count > 1)) {
                                    break;
                                }
                                // With the last sink gone, the point is released and both fields
                                // are nulled, so the next add_ goes through Init again.
                                System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                this.m_ConnectionPoint = null;
                                this.m_aEventSinkHelpers = null;
                                break;
                            }
                            // The index advances only past sinks that do not match, because a
                            // match always ends the loop with break.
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
        /// The container is the COM object that raises the events; the cast throws
        /// InvalidCastException if it does not implement IConnectionPointContainer.
        /// </summary>
        public _INCSSDKStreamCtrlEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)(container));
        }

        /// <summary>
        /// Dispose holds no cleanup of its own and leaves all the work to Finalize below.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
    
    /// <summary>
    /// The rest of the provider: the event the interface declares, carried by the add_/remove_
    /// methods, and the cleanup that Dispose runs.
    /// </summary>
    internal sealed partial class _INCSSDKStreamCtrlEvents_EventProvider {
        /// <summary>
        /// This is an explicit implementation, so the event is reached only through
        /// _INCSSDKStreamCtrlEvents_Event, and each add or remove goes to the locked methods above.
        /// </summary>
        event _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler _INCSSDKStreamCtrlEvents_Event.OnNotifyStreamInMessage {
            add {
                this.add_OnNotifyStreamInMessage(value);
            }
            remove {
                this.remove_OnNotifyStreamInMessage(value);
            }
        }
        
        /// <summary>
        /// Unadvises every sink still attached and releases the connection point.
        /// </summary>
#pragma warning disable CS0465
        public void Finalize() {
            // Uses the same lock as add_ and remove_, so cleanup cannot interleave with a
            // subscription change.
            System.Threading.Monitor.Enter(this);
            // Any exception from Unadvise or the release is caught by the empty catch below, so
            // this method does not throw.
            try {
                // A held connection point means Init has already created the list, so Count is
                // read without a null check.
                if ((this.m_ConnectionPoint != null)) {
                    int count = this.m_aEventSinkHelpers.Count;
                    int index = 0;
                    if ((0 < count)) {
                        do  {
                            _INCSSDKStreamCtrlEvents_SinkHelper eventSinkHelper = ((_INCSSDKStreamCtrlEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Each remaining sink is unadvised with the cookie it got from Advise.
                            this.m_ConnectionPoint.Unadvise(eventSinkHelper.m_dwCookie);
                            index = (index + 1);
                        }
                        while ((index < count));
                    }
                    // Once the sinks are detached, this releases the runtime's reference to the
                    // connection point.
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(this.m_ConnectionPoint);
                }
            }
            catch (System.Exception ) {
            }
            finally {
                System.Threading.Monitor.Exit(this);
            }
        }
    }
}
