/*
 * Declares .NET interop wrappers for a COM video chat sender control: a creatable class, its
 * dispatch interface for device lookup, connecting, disconnecting and virtual-screen capture
 * settings, and an outgoing event interface that reports a video and an audio bitrate. Event
 * subscriptions go through the event provider. On the first add it looks up a connection point on
 * the COM object, and for each handler it advises a new sink helper and keeps that sink's cookie.
 * The COM object calls the sink, which forwards to the .NET delegate. Removing the last handler
 * unadvises and releases the connection point, so a later add starts again from lookup.
 */
namespace VideoChatSenderLib {
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    /// <summary>
    /// ClassInterface None stops the runtime from generating a class interface, so calls go through
    /// the imported interfaces. The type-library flags mark the coclass as a creatable, licensed
    /// control.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("9DA66AFA-F784-426A-82F6-7DD754C1A039")]
    [ComImport]
    [ComSourceInterfaces("VideoChatSenderLib._DvideochatEvents\0\0")]
    [TypeLibType(TypeLibTypeFlags.FControl|TypeLibTypeFlags.FLicensed|TypeLibTypeFlags.FCanCreate)]
    public class VideoChatSenderClass : _Dvideochat, VideoChatSender, _DvideochatEvents_Event {
        /// <summary>
        /// Each extern InternalCall member has no managed body; the runtime dispatches the call to
        /// the COM object through the matching DispId.
        /// </summary>
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        public virtual extern void AboutBox();
        
        /// <summary>
        /// The BSTR returned by the control is marshaled into a managed string.
        /// </summary>
        [PreserveSig]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(11)]
        public virtual extern string GetAudioDeviceName(short iIndex);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(5)]
        public virtual extern short GetAudioDeviceCount();
        
        [PreserveSig]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(33)]
        public virtual extern string GetIPAddress();
        
        [PreserveSig]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(10)]
        public virtual extern string GetVideoDeviceName(short iIndex);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(4)]
        public virtual extern short GetVideoDeviceCount();
        
        /// <summary>
        /// The address goes out as a BSTR and the port as a 32-bit int; the meaning of the short
        /// result is defined by the control.
        /// </summary>
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(17)]
        public virtual extern short Connect([MarshalAs(UnmanagedType.BStr)] string strIPAddress, int iPortNo);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(24)]
        public virtual extern void Disconnect();
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(42)]
        public virtual extern void VirtualScreenCaptureArea(int iLeft, int iTop, int iWidth, int iHeight);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(43)]
        public virtual extern void VirtualScreenCaptureFullScreen(bool bFullScreen);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(44)]
        public virtual extern void VirtualScreenCursorFile([MarshalAs(UnmanagedType.BStr)] string strCursorFile);
        
        /// <summary>
        /// OLE_COLOR values travel as a 32-bit unsigned int.
        /// </summary>
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(45)]
        public virtual extern void VirtualScreenHighlightColor([ComAliasName("stdole.OLE_COLOR")] uint clrColor);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(46)]
        public virtual extern void VirtualScreenLeftClickColor([ComAliasName("stdole.OLE_COLOR")] uint clrColor);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(47)]
        public virtual extern void VirtualScreenRightClickColor([ComAliasName("stdole.OLE_COLOR")] uint clrColor);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(48)]
        public virtual extern void VirtualScreenShowSystemCursor(bool bShow);

        /// <summary>
        /// Handlers subscribed here receive the video and audio bitrate values that the COM object
        /// passes to SendStream.
        /// </summary>
        public virtual extern event _DvideochatEvents_SendStreamEventHandler SendStream;
    }
    
    /// <summary>
    /// The dispatch IDs must match the ones on the class's members, because IDispatch invokes by ID
    /// rather than by name.
    /// </summary>
    [ComImport]
    [Guid("6630B22F-6436-4405-B0D8-F9C1A6E3D539")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _Dvideochat {
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();
        
        [PreserveSig]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(11)]
        string GetAudioDeviceName(short iIndex);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(5)]
        short GetAudioDeviceCount();
        
        [PreserveSig]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(33)]
        string GetIPAddress();
        
        [PreserveSig]
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(10)]
        string GetVideoDeviceName(short iIndex);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(4)]
        short GetVideoDeviceCount();
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(17)]
        short Connect([MarshalAs(UnmanagedType.BStr)] string strIPAddress, int iPortNo);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(24)]
        void Disconnect();
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(42)]
        void VirtualScreenCaptureArea(int iLeft, int iTop, int iWidth, int iHeight);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(43)]
        void VirtualScreenCaptureFullScreen(bool bFullScreen);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(44)]
        void VirtualScreenCursorFile([MarshalAs(UnmanagedType.BStr)] string strCursorFile);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(45)]
        void VirtualScreenHighlightColor([ComAliasName("stdole.OLE_COLOR")] uint clrColor);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(46)]
        void VirtualScreenLeftClickColor([ComAliasName("stdole.OLE_COLOR")] uint clrColor);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(47)]
        void VirtualScreenRightClickColor([ComAliasName("stdole.OLE_COLOR")] uint clrColor);
        
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(48)]
        void VirtualScreenShowSystemCursor(bool bShow);
    }
    
    /// <summary>
    /// This is the outgoing interface; the COM object calls it on every advised sink.
    /// </summary>
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("A1147456-D5E1-405B-B934-F34D5179F562")]
    public interface _DvideochatEvents {
        /// <summary>
        /// Its DispId is 1, the ID under which the control raises the event on an advised sink.
        /// </summary>
        [PreserveSig]
        [MethodImplAttribute(MethodImplOptions.InternalCall)]
        [DispId(1)]
        void SendStream(float fVideoBitrate, float fAudioBitrate);
    }

    /// <summary>
    /// Acts as the sink object that is advised on the connection point. One instance exists per
    /// subscribed handler.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DvideochatEvents_SinkHelper : _DvideochatEvents {
        /// <summary>
        /// It is set after Advise succeeds; until then an incoming call is ignored.
        /// </summary>
        public _DvideochatEvents_SendStreamEventHandler m_SendStreamDelegate;
        /// <summary>
        /// This cookie comes from Advise and is the only way Unadvise can later detach this
        /// particular sink.
        /// </summary>
        public int m_dwCookie;
        
        /// <summary>
        /// The call is forwarded only when a delegate is set; with a null delegate it returns and
        /// does nothing.
        /// </summary>
        public void SendStream(float fVideoBitrate, float fAudioBitrate) {
            
            if ((this.m_SendStreamDelegate != null)) {
                this.m_SendStreamDelegate(fVideoBitrate, fAudioBitrate);
                return;
            }
        }
    
        internal _DvideochatEvents_SinkHelper() {
            this.m_dwCookie = 0;
            this.m_SendStreamDelegate = null;
        }
    }
    
    internal sealed partial class _DvideochatEvents_EventProvider : _DvideochatEvents_Event, IDisposable {
        /// <summary>
        /// The constructor assigns this from the wrapped COM object, and Init searches it for the
        /// connection point.
        /// </summary>
        private IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Each entry holds one sink helper per add; it stays null until the first add and becomes
        /// null again after the last remove.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// A null value here means "not initialised", and add uses that test to decide when to call
        /// Init.
        /// </summary>
        private IConnectionPoint m_ConnectionPoint;

        /// <summary>
        /// Called lazily from add while the lock is held. It asks the container for the connection
        /// point of the interface ID built from these bytes and starts an empty sink list.
        /// </summary>
        private void Init() {
            Guid g = new Guid(new Byte[] {
                        0x56,
                        0x74,
                        0x14,
                        0xa1,
                        0xe1,
                        0xd5,
                        0x5b,
                        0x40,
                        0xb9,
                        0x34,
                        0xf3,
                        0x4d,
                        0x51,
                        0x79,
                        0xf5,
                        0x62});
            // If the object has no such connection point, FindConnectionPoint fails and no sink is
            // advised.
            this.m_ConnectionPointContainer.FindConnectionPoint(ref g, out this.m_ConnectionPoint);
            this.m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        
        public event _DvideochatEvents_SendStreamEventHandler SendStream {
            add {
                _DvideochatEvents_SinkHelper sinkHelper;
                // Both accessors lock this provider so Init, Advise/Unadvise and list changes
                // never interleave.
                lock (this) {
                    if ((this.m_ConnectionPoint == null)) {
                        this.Init();
                    }
                    
                    // A fresh sink is made for every add, so the same delegate added twice gets
                    // two sinks and two cookies.
                    sinkHelper = new _DvideochatEvents_SinkHelper();
                    int cookie;
                    // The sink is advised before the delegate is attached. A callback arriving in
                    // that gap reaches SinkHelper.SendStream while the delegate is still null, so
                    // it is ignored.
                    this.m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_SendStreamDelegate = value;
                    this.m_aEventSinkHelpers.Add(sinkHelper);
                }
            }
            remove {
                lock (this) {
                    // The list is null when nothing was ever added or the last handler was already
                    // removed; in that case remove does nothing.
                    if ((this.m_aEventSinkHelpers != null)) {
                        // Count is captured before RemoveAt, so a value of 1 means the list held
                        // one sink and is now empty.
                        int count = this.m_aEventSinkHelpers.Count;
                        for (int index = 0; index < count; index++) {
                            _DvideochatEvents_SinkHelper sinkHelper = ((_DvideochatEvents_SinkHelper)(this.m_aEventSinkHelpers[index]));
                            // Only the first sink whose delegate equals the value is removed per
                            // call. For example, with a delegate added twice, two removes are
                            // needed to detach both sinks.
                            if (((sinkHelper.m_SendStreamDelegate != null) 
                                        && sinkHelper.m_SendStreamDelegate.Equals(value))) {
                                this.m_aEventSinkHelpers.RemoveAt(index);
                                this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // When the last sink goes, the connection point is released and
                                // both fields are reset, so the next add runs Init again.
                                if ((count <= 1)) {
                                    Marshal.ReleaseComObject(this.m_ConnectionPoint);
                                    this.m_ConnectionPoint = null;
                                    this.m_aEventSinkHelpers = null;
                                }
                                
                                break;
                            }
                        }
                    }
                }
            }
        }
        
        /// <summary>
        /// The cast throws InvalidCastException if the object does not implement
        /// IConnectionPointContainer.
        /// </summary>
        public _DvideochatEvents_EventProvider(object container) {
            this.m_ConnectionPointContainer = ((IConnectionPointContainer)(container));
        }
        
        /// <summary>
        /// Dispose runs Finalize directly, then GC.SuppressFinalize stops the garbage collector
        /// from running it a second time.
        /// </summary>
        public void Dispose() {
            this.Finalize();
            GC.SuppressFinalize(this);
        }
    }
    
    [ComVisible(false)]
    public delegate void _DvideochatEvents_SendStreamEventHandler(float fVideoBitrate, float fAudioBitrate);
}
