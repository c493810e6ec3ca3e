/*
 * Declares the .NET view of a COM video chat server control. It has three parts: a dispatch
 * interface for starting and stopping the server and managing conferences and their users, a
 * dispatch event interface reporting client connects and disconnects, and a coclass tying them
 * together. Calls on the server object are bound by DispId and carried out by the COM object, not
 * by managed code. Incoming events reach the sink helper, which forwards each one unchanged to the
 * managed delegate stored for that event.
 */
namespace VideoChatServerLib {
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    
    
    /// <summary>
    /// Hidden sink object that the COM control calls back on, with no generated class interface; it
    /// keeps one delegate per event plus a connection cookie field.
    /// </summary>
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FHidden)]
    public sealed class _DVideoChatServerEvents_SinkHelper : _DVideoChatServerEvents {
        public _DVideoChatServerEvents_ClientConnectedEventHandler m_ClientConnectedDelegate;
        public _DVideoChatServerEvents_ClientDisconnectedEventHandler m_ClientDisconnectedDelegate;
        /// <summary>
        /// Set to 0 by the constructor; nothing in this class assigns it otherwise.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// Passes the conference number and user id straight through; with no delegate assigned the
        /// event is dropped and the call simply returns.
        /// </summary>
        public void ClientConnected(int iConfNumber, int iUserID) {
            if ((this.m_ClientConnectedDelegate != null)) {
                this.m_ClientConnectedDelegate(iConfNumber, iUserID);
                return;
            }
        }
        /// <summary>
        /// Same forwarding rule as ClientConnected, using the disconnect delegate.
        /// </summary>
        public void ClientDisconnected(int iConfNumber, int iUserID) {
            if ((this.m_ClientDisconnectedDelegate != null)) {
                this.m_ClientDisconnectedDelegate(iConfNumber, iUserID);
                return;
            }
        }
        /// <summary>
        /// Internal, so only this assembly can create sinks, and each starts with no handlers
        /// attached.
        /// </summary>
        internal _DVideoChatServerEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_ClientConnectedDelegate = null;
            this.m_ClientDisconnectedDelegate = null;
        }
    }
    
    [ComImportAttribute()]
    [GuidAttribute("D2F506E8-DCA3-4CE7-80DD-2029084CB1B3")]
    [ComSourceInterfacesAttribute("VideoChatServerLib._DVideoChatServerEvents\0\0")]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed)]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    public partial class VideoChatServerClass : _DVideoChatServer, VideoChatServer, _DVideoChatServerEvents_Event {
        
        /// <summary>
        /// These extern methods have runtime-supplied bodies, so each call is carried out by the
        /// wrapped COM object. -552 is the standard ActiveX about-box dispatch id.
        /// </summary>
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(-552)]
        public virtual extern void AboutBox();
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(4)]
        public virtual extern int CreateConference();
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(5)]
        public virtual extern void UnInitServer();
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(6)]
        public virtual extern int AddUser(int iConfNumber);
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(7)]
        public virtual extern void RemoveUser(int iConfNumber, int iUserID);
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(8)]
        public virtual extern void InitServer(int iPortNo, int iTimeOut);
    }
    
    /// <summary>
    /// Dispatch-only interface: members are reached through IDispatch by DispId, so the DispIds
    /// here must match the control's, while declaration order does not matter.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("D8A61225-B36C-4D81-911A-E2D7D2BEFBB1")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable)]
    public interface _DVideoChatServer {
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(-552)]
        void AboutBox();
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(4)]
        int CreateConference();
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(5)]
        void UnInitServer();
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(6)]
        int AddUser(int iConfNumber);
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(7)]
        void RemoveUser(int iConfNumber, int iUserID);
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(8)]
        void InitServer(int iPortNo, int iTimeOut);
    }
    
    /// <summary>
    /// Event interface the control calls into; DispId 1 or 2 selects which sink method runs.
    /// </summary>
    [ComImportAttribute()]
    [GuidAttribute("DB6B8B4F-ABC0-42CD-9BAE-137AA3DE369D")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable)]
    public interface _DVideoChatServerEvents {
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(1)]
        void ClientConnected(int iConfNumber, int iUserID);
        
        [MethodImplAttribute(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispIdAttribute(2)]
        void ClientDisconnected(int iConfNumber, int iUserID);
    }

    /// <summary>
    /// Hidden from COM; this is the managed handler type the sink helper invokes for connect
    /// events.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DVideoChatServerEvents_ClientConnectedEventHandler(int iConfNumber, int iUserID);
    
    /// <summary>
    /// Hidden from COM; this is the managed handler type the sink helper invokes for disconnect
    /// events.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DVideoChatServerEvents_ClientDisconnectedEventHandler(int iConfNumber, int iUserID);
}
