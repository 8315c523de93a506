/*
 * Hosts a COM ActiveX stream control in Windows Forms by deriving from AxHost with the control's
 * class id. Each property and method forwards to the COM interface held in ocx. AxHost drives the
 * lifecycle: once the COM object exists it calls AttachInterfaces, which casts GetOcx() into ocx,
 * then CreateSink, which connects an event multicaster to the control's event interface through a
 * connection point cookie; DetachSink disconnects that cookie. Until ocx is set, every member
 * throws InvalidActiveXStateException naming itself and the kind of access. Notifications reach
 * .NET subscribers through OnNotifyStreamInMessage, raised by RaiseOnOnNotifyStreamInMessage.
 */
namespace AxDCSClientLib
{
    using System;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;
    using System.ComponentModel;

    /// <summary>
    /// Wrapper class for the stream ActiveX control
    /// </summary>
    [System.ComponentModel.DesignTimeVisible(true)] 
    [System.ComponentModel.DefaultEvent("OnNotifyStreamInMessage")]
    [System.Windows.Forms.AxHost.ClsidAttribute("{33ca9d76-5129-4d64-97cd-c5d97f671ecc}")]
    public class AxNCSSDKStreamCtrl : System.Windows.Forms.AxHost
    {
        
        /// <summary>
        /// COM interface of the hosted control. It is null until AttachInterfaces succeeds, and
        /// every member below checks it before delegating, so a failed cast leaves the wrapper
        /// unusable rather than failing at construction.
        /// </summary>
        private DCSClientLib.INCSSDKStreamCtrl ocx;
        
        /// <summary>
        /// Sink object built in CreateSink with a reference back to this wrapper. It is handed to
        /// the connection point as the receiver of the control's _INCSSDKStreamCtrlEvents calls.
        /// </summary>
        private AxNCSSDKStreamCtrlEventMulticaster eventMulticaster;
        
        /// <summary>
        /// Connection point registration made in CreateSink and released by DetachSink. It stays
        /// null if CreateSink failed.
        /// </summary>
        private System.Windows.Forms.AxHost.ConnectionPointCookie cookie;
        
        /// <summary>
        /// The class id string given to AxHost must match the ClsidAttribute on the class, since
        /// AxHost uses it to create the COM object. Nothing else happens here, so ocx is still null
        /// and members throw until AxHost attaches the interfaces.
        /// </summary>
        public AxNCSSDKStreamCtrl() : 
                base("33ca9d76-5129-4d64-97cd-c5d97f671ecc")
        {
        }

        /// <summary>
        /// Read-only window handle of the control under the standard dispatch id -515, exposed as
        /// an int. It is hidden from the property grid and not serialized by the designer, since it
        /// only has meaning at run time.
        /// </summary>
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        [System.ComponentModel.Bindable(BindableSupport.Yes)]
        [System.ComponentModel.Browsable(false)]
        [System.Runtime.InteropServices.ComAliasName("System.Int32")]
        [System.Runtime.InteropServices.DispId(-515)]
        public virtual int HWND
        {
            get
            {
                if ((this.ocx == null))
                {
                    // The exception names the member and the access kind, so a caller can tell
                    // which call came before the control was ready.
                    throw new AxHost.InvalidActiveXStateException("HWND", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.HWND;
            }
        }
        
        /// <summary>
        /// The connection settings from here through ProxyPort pass straight to the COM object with
        /// no validation or caching. Each read goes to the control, and a set made before ocx
        /// exists throws instead of being stored.
        /// </summary>
        [System.Runtime.InteropServices.DispId(1)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string RemoteHost
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemoteHost", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemoteHost;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemoteHost", AxHost.ActiveXInvokeKind.PropertySet);
                }
                // The value is forwarded even if null or empty; any check belongs to the control.
                this.ocx.RemoteHost = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(2)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int RemotePort
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemotePort", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemotePort;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemotePort", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RemotePort = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(3)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Username
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Username", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Username;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Username", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Username = value;
            }
        }
        
        /// <summary>
        /// Passed to the control as given; the wrapper keeps no copy of its own.
        /// </summary>
        [System.Runtime.InteropServices.DispId(4)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Password
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Password;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Password", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Password = value;
            }
        }
        
        /// <summary>
        /// Int options like this one are forwarded unchanged; their allowed values are not checked
        /// here.
        /// </summary>
        [System.Runtime.InteropServices.DispId(5)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int RemoteModel
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemoteModel", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RemoteModel;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RemoteModel", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RemoteModel = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(6)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int StreamType
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("StreamType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.StreamType;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("StreamType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.StreamType = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(7)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string Proxy
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Proxy", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.Proxy;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("Proxy", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.Proxy = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(8)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ProxyPort
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ProxyPort", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ProxyPort;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ProxyPort", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ProxyPort = value;
            }
        }

        /// <summary>
        /// The recording settings from here through IntervalType also only forward to the COM
        /// object.
        /// </summary>
        [System.Runtime.InteropServices.DispId(11)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string StoringPath
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("StoringPath", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.StoringPath;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("StoringPath", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.StoringPath = value;
            }
        }
        
        /// <summary>
        /// The int is passed through as is; the wrapper gives it no meaning of its own.
        /// </summary>
        [System.Runtime.InteropServices.DispId(12)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int RecordLoop
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecordLoop", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecordLoop;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecordLoop", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecordLoop = value;
            }
        }
        
        /// <summary>
        /// Exposed as an int, not a bool, and passed through without conversion, so callers must
        /// use the numeric values the control expects.
        /// </summary>
        [System.Runtime.InteropServices.DispId(13)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ProxyEnabled
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ProxyEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ProxyEnabled;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ProxyEnabled", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ProxyEnabled = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(14)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int ReservedDiskFreeSpace
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReservedDiskFreeSpace", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.ReservedDiskFreeSpace;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("ReservedDiskFreeSpace", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.ReservedDiskFreeSpace = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(15)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int RecordingFileInterval
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecordingFileInterval", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.RecordingFileInterval;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("RecordingFileInterval", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.RecordingFileInterval = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(16)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int IntervalType
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IntervalType", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.IntervalType;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("IntervalType", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.IntervalType = value;
            }
        }

        /// <summary>
        /// The bypass settings use dispatch ids 26 and 27. Each DispId here must stay equal to the
        /// id the COM control uses for the same member.
        /// </summary>
        [System.Runtime.InteropServices.DispId(26)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual string SpecifiedBypass
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SpecifiedBypass", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.SpecifiedBypass;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("SpecifiedBypass", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.SpecifiedBypass = value;
            }
        }
        
        [System.Runtime.InteropServices.DispId(27)]
        [System.ComponentModel.DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public virtual int BypassEnabled
        {
            get
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BypassEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
                }
                return this.ocx.BypassEnabled;
            }
            set
            {
                if ((this.ocx == null))
                {
                    throw new AxHost.InvalidActiveXStateException("BypassEnabled", AxHost.ActiveXInvokeKind.PropertySet);
                }
                this.ocx.BypassEnabled = value;
            }
        }
        
        /// <summary>
        /// Raised only through RaiseOnOnNotifyStreamInMessage. DefaultEvent on the class makes this
        /// the event the designer wires up by default.
        /// </summary>
        public event _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEventHandler OnNotifyStreamInMessage;
        
        /// <summary>
        /// Methods follow one pattern: throw InvalidActiveXStateException with MethodInvoke if ocx
        /// is null, otherwise call the COM method and return its int result unchanged. The wrapper
        /// gives no meaning to that status code.
        /// </summary>
        public virtual int SetMsgDrainedWnd(int drainedWnd)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetMsgDrainedWnd", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.SetMsgDrainedWnd(drainedWnd);
            return returnValue;
        }
        
        public virtual int Snapshot()
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("Snapshot", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.Snapshot();
            return returnValue;
        }
        
        /// <summary>
        /// The aVOption int is passed as is. The same kind of parameter goes to the stop and status
        /// calls, and the wrapper keeps no record of which options were started.
        /// </summary>
        public virtual int RecordStreamIn(int aVOption)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("RecordStreamIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.RecordStreamIn(aVOption);
            return returnValue;
        }
        
        public virtual void StopRecordStreamIn(int aVOption)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("StopRecordStreamIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StopRecordStreamIn(aVOption);
        }
        
        /// <summary>
        /// The control's int answer is returned as is; the wrapper does not turn it into a bool.
        /// </summary>
        public virtual int IsOnLiveStreamIn(int aVOption)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsOnLiveStreamIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.IsOnLiveStreamIn(aVOption);
            return returnValue;
        }
        
        public virtual int IsOnRecordStreamIn(int aVOption)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("IsOnRecordStreamIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.IsOnRecordStreamIn(aVOption);
            return returnValue;
        }
        
        /// <summary>
        /// The filepath string goes to the control unchecked, so how null or an invalid path is
        /// handled depends on the control.
        /// </summary>
        public virtual int SnapshotToFile(string filepath)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SnapshotToFile", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.SnapshotToFile(filepath);
            return returnValue;
        }
        
        /// <summary>
        /// Both out parameters are passed straight into the COM call and hold whatever the control
        /// writes; the return value is its status code. If ocx is null the method throws before pCx
        /// and pCy are set, so callers must not read them after catching.
        /// </summary>
        public virtual int GetVideoResolution(out int pCx, out int pCy)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("GetVideoResolution", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.GetVideoResolution(out pCx, out pCy);
            return returnValue;
        }
        
        public virtual int LiveStreamIn(int aVOption)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("LiveStreamIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.LiveStreamIn(aVOption);
            return returnValue;
        }
        
        public virtual void StopLiveStreamIn(int aVOption)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("StopLiveStreamIn", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            this.ocx.StopLiveStreamIn(aVOption);
        }
        
        /// <summary>
        /// Window handles here and in SetMsgDrainedWnd travel as int, matching the HWND property,
        /// so a caller passing Control.Handle must convert the IntPtr to int first.
        /// </summary>
        public virtual int SetVideoWindowOwner(int owner)
        {
            if ((this.ocx == null))
            {
                throw new AxHost.InvalidActiveXStateException("SetVideoWindowOwner", AxHost.ActiveXInvokeKind.MethodInvoke);
            }
            int returnValue = this.ocx.SetVideoWindowOwner(owner);
            return returnValue;
        }
        
        /// <summary>
        /// AxHost calls this after attaching interfaces, so ocx is already set. It builds the
        /// multicaster around this wrapper and registers it on the control's connection point for
        /// _INCSSDKStreamCtrlEvents. Any failure is swallowed, which can leave cookie null and the
        /// control running with no events reaching OnNotifyStreamInMessage.
        /// </summary>
        protected override void CreateSink()
        {
            try
            {
                this.eventMulticaster = new AxNCSSDKStreamCtrlEventMulticaster(this);
                this.cookie = new System.Windows.Forms.AxHost.ConnectionPointCookie(this.ocx, this.eventMulticaster, typeof(DCSClientLib._INCSSDKStreamCtrlEvents));
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// AxHost calls this when releasing the control; disconnecting stops callbacks into the
        /// multicaster. Exceptions are ignored, including the NullReferenceException from a cookie
        /// left null by a failed CreateSink, so teardown continues.
        /// </summary>
        protected override void DetachSink()
        {
            try
            {
                this.cookie.Disconnect();
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// GetOcx returns the created COM object, and the cast asks it for INCSSDKStreamCtrl. If
        /// that fails the exception is swallowed and ocx stays null, so every later member throws
        /// InvalidActiveXStateException.
        /// </summary>
        protected override void AttachInterfaces()
        {
            try
            {
                this.ocx = ((DCSClientLib.INCSSDKStreamCtrl)(this.GetOcx()));
            }
            catch (System.Exception )
            {
            }
        }
        
        /// <summary>
        /// Internal, so only code in this assembly can fire the event. sender and e are forwarded
        /// unchanged; with no subscribers the notification is dropped.
        /// </summary>
        internal void RaiseOnOnNotifyStreamInMessage(object sender, _INCSSDKStreamCtrlEvents_OnNotifyStreamInMessageEvent e)
        {
            if ((this.OnNotifyStreamInMessage != null))
            {
                this.OnNotifyStreamInMessage(sender, e);
            }
        }
    }
}
