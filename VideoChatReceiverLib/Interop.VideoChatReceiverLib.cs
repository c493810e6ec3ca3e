/*
 * Connects a video chat receiver COM control's connection-point events to .NET delegates. The
 * event provider is built around the control's connection point container. The first subscription
 * finds the connection point and starts a list of sinks. Each subscription creates a sink helper,
 * advises it to obtain a cookie, stores the handler in it and keeps it in the list; the control
 * then calls the sink's methods, which forward to that handler. Removal finds a sink holding an
 * equal handler, unadvises it by cookie, and when the last sink goes, releases the connection
 * point so a later subscription starts fresh. The remaining declarations give the dispatch
 * interfaces, class and delegate types, with the dispatch IDs through which the control's methods
 * and events are invoked.
 */
#pragma warning disable CS1591

namespace VideoChatReceiverLib
{
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using System;
    using System.Collections;


    /// <summary>
    ///_DVideoChatReceiverEvents_SinkHelper
    ///</summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _DVideoChatReceiverEvents_SinkHelper : _DVideoChatReceiverEvents
    {
        #region Class Fields
        /// <summary>
        /// Set for sinks created by add_OnNewUserConnection and left null otherwise, so a sink
        /// forwards only one of the two events.
        /// </summary>
        public _DVideoChatReceiverEvents_OnNewUserConnectionEventHandler m_OnNewUserConnectionDelegate;
        public _DVideoChatReceiverEvents_OnUserConnectionLostEventHandler m_OnUserConnectionLostDelegate;
        /// <summary>
        /// Cookie returned by Advise; Unadvise needs it to detach exactly this sink and no other.
        /// </summary>
        public int m_dwCookie;
        #endregion
        
        #region Event Methods
        /// <summary>
        /// Called by the COM event source through the _DVideoChatReceiverEvents interface once this
        /// sink has been advised.
        /// </summary>
        public void OnNewUserConnection(int iConferenceNumber, int iUserID)
        {
            // The null check drops events for the kind this sink was not made for, and any event
            // arriving between Advise and the delegate being stored.
            if (m_OnNewUserConnectionDelegate != null)
                m_OnNewUserConnectionDelegate(iConferenceNumber, iUserID);
        }
        
        public void OnUserConnectionLost(int iConferenceNumber, int iUserID)
        {
            if (m_OnUserConnectionLostDelegate != null)
                m_OnUserConnectionLostDelegate(iConferenceNumber, iUserID);
        }
        #endregion
        
        #region Constructor
        /// <summary>
        /// Only the event provider creates sinks, and it fills in the cookie and one delegate right
        /// after Advise.
        /// </summary>
        internal _DVideoChatReceiverEvents_SinkHelper()
        {
            m_dwCookie = 0;
            m_OnNewUserConnectionDelegate = null;
            m_OnUserConnectionLostDelegate = null;
        }
        #endregion
    }
    
    /// <summary>
    ///_DVideoChatReceiverEvents_EventProvider
    ///</summary>
    sealed internal partial class _DVideoChatReceiverEvents_EventProvider : _DVideoChatReceiverEvents_Event , IDisposable
    {
        #region Class Fields
        /// <summary>
        /// Set from the object passed to the constructor and used by Init to look up the connection
        /// point.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer
                        m_ConnectionPointContainer;
        /// <summary>
        /// Shared by both event kinds; null until the first add and again after the last sink is
        /// removed.
        /// </summary>
        private ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// Null means not yet attached or already released, which is how each add decides whether
        /// Init must run first.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint
                        m_ConnectionPoint;
        #endregion
        
        #region Attach and Release
        /// <summary>
        /// Attaches lazily, so a provider with no subscribers never touches the connection point.
        /// </summary>
        void Init( )
        {
            Guid aGUID=new Guid(new byte[] {  95, 173, 53, 117, 163, 127, 188, 64, 190, 90, 187, 93, 83, 181, 158, 78 });
            // Asks the container for the connection point of the event interface identified by
            // aGUID and stores it for every later Advise and Unadvise.
            m_ConnectionPointContainer.FindConnectionPoint(
                                ref aGUID, out m_ConnectionPoint );
            // A new list on every Init, so nothing from before a full release carries over.
            m_aEventSinkHelpers = new ArrayList( );
        }
        #endregion
        
        #region Event Methods
        public void add_OnNewUserConnection(
            _DVideoChatReceiverEvents_OnNewUserConnectionEventHandler handler )
        {
            // Locking the provider serializes all adds and removes, which share the list and the
            // connection point.
            lock (this)
            {
                if ( null == m_ConnectionPoint ) Init( );
                _DVideoChatReceiverEvents_SinkHelper oSink =
                    new _DVideoChatReceiverEvents_SinkHelper();
                int dwCookie = 0;
                // Each add advises its own sink, so adding one handler twice yields two sinks and
                // two calls per event; each remove takes out just one.
                m_ConnectionPoint.Advise( oSink, out dwCookie );
                oSink.m_dwCookie = dwCookie;
                oSink.m_OnNewUserConnectionDelegate = handler;
                m_aEventSinkHelpers.Add( oSink );
            }
        }
        
        public void remove_OnNewUserConnection(
            _DVideoChatReceiverEvents_OnNewUserConnectionEventHandler handler )
        {
            lock (this)
            {
                // Nothing is attached, so removal is a no-op, including for a handler that was
                // never added.
                if ( null == m_aEventSinkHelpers ) return;
                // The count is read before the loop; the loop breaks right after RemoveAt, so the
                // stale count is never used to index past the end.
                int iEventCounter = m_aEventSinkHelpers.Count;
                for (int i=0; i < iEventCounter; i ++)
                {
                    _DVideoChatReceiverEvents_SinkHelper oSink =
                      (_DVideoChatReceiverEvents_SinkHelper)m_aEventSinkHelpers[i];
                    // Delegate Equals compares target and method, so a new delegate wrapping the
                    // same method on the same object still matches the stored one.
                    if ((oSink.m_OnNewUserConnectionDelegate != null) &&
                            ( oSink.m_OnNewUserConnectionDelegate.Equals( handler ) ))
                    {
                        m_aEventSinkHelpers.RemoveAt( i );
                        // The sink leaves the list before Unadvise, so if Unadvise throws, the
                        // list no longer holds it although the source may still call it.
                        m_ConnectionPoint.Unadvise( oSink.m_dwCookie );
                        // iEventCounter is the count before removal, so 1 means this was the last
                        // sink of either kind; with one sink per event kind the count is 2 and the
                        // connection point stays.
                        if ( 1 >= iEventCounter )
                        {
                            // Releasing the wrapper and nulling both fields makes the next add run
                            // Init again against the container.
                            Marshal.ReleaseComObject( m_ConnectionPoint );
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        // Only the first matching sink is removed per call, which pairs each
                        // remove with one earlier add.
                        break;
                    }
                }
            }
        }
        
        /// <summary>
        /// Works like add_OnNewUserConnection but stores the handler in the connection-lost slot;
        /// both kinds share one connection point and one list.
        /// </summary>
        public void add_OnUserConnectionLost(
            _DVideoChatReceiverEvents_OnUserConnectionLostEventHandler handler )
        {
            lock (this)
            {
                // Whichever event kind is subscribed first triggers Init; later adds of either
                // kind reuse its connection point.
                if ( null == m_ConnectionPoint ) Init( );
                _DVideoChatReceiverEvents_SinkHelper oSink =
                    new _DVideoChatReceiverEvents_SinkHelper();
                int dwCookie = 0;
                m_ConnectionPoint.Advise( oSink, out dwCookie );
                oSink.m_dwCookie = dwCookie;
                oSink.m_OnUserConnectionLostDelegate = handler;
                m_aEventSinkHelpers.Add( oSink );
            }
        }
        
        /// <summary>
        /// Mirrors remove_OnNewUserConnection, matching only sinks whose connection-lost delegate
        /// equals the handler.
        /// </summary>
        public void remove_OnUserConnectionLost(
            _DVideoChatReceiverEvents_OnUserConnectionLostEventHandler handler )
        {
            lock (this)
            {
                if ( null == m_aEventSinkHelpers ) return;
                int iEventCounter = m_aEventSinkHelpers.Count;
                for (int i=0; i < iEventCounter; i ++)
                {
                    _DVideoChatReceiverEvents_SinkHelper oSink =
                      (_DVideoChatReceiverEvents_SinkHelper)m_aEventSinkHelpers[i];
                    if ((oSink.m_OnUserConnectionLostDelegate != null) &&
                            ( oSink.m_OnUserConnectionLostDelegate.Equals( handler ) ))
                    {
                        m_aEventSinkHelpers.RemoveAt( i );
                        m_ConnectionPoint.Unadvise( oSink.m_dwCookie );
                        // Counts sinks of both kinds, so removing the last connection-lost handler
                        // still keeps the connection point while new-connection sinks remain.
                        if ( 1 >= iEventCounter )
                        {
                            Marshal.ReleaseComObject( m_ConnectionPoint );
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                        }
                        break;
                    }
                }
            }
        }
        #endregion
        
        #region Constructor
        /// <summary>
        /// The container reference is kept and used only when the first handler is added.
        /// </summary>
        public _DVideoChatReceiverEvents_EventProvider(Object pContainer)
        {
            // Casting a COM object to this interface queries for it and throws
            // InvalidCastException if the object does not provide it.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)pContainer;
        }
        #endregion
        
        #region IDisposable
        /// <summary>
        /// Explicit cleanup for holders of the provider who do not want to wait for garbage
        /// collection.
        /// </summary>
        public void Dispose( )
        {
            // Finalize is run directly here, and GC.SuppressFinalize then keeps the runtime from
            // running it a second time for this object.
            Finalize();
            GC.SuppressFinalize(this);
        }
        #endregion

    }
    
    /// <summary>
    ///VideoChatReceiver, 
    ///</summary>
    [Guid("7DD8AFB4-618D-4067-981A-9345DF0AFCF8")]
    [ComImport]
    [TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FLicensed)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComSourceInterfaces("VideoChatReceiverLib._DVideoChatReceiverEvents\0\0")]
    public class VideoChatReceiverClass : _DVideoChatReceiver, VideoChatReceiver, _DVideoChatReceiverEvents_Event
    {
        #region _DVideoChatReceiver
        // Methods:
        // [id(0xfffffdd8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-552)]
        public virtual extern void AboutBox();

        // [id(0x00000001)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        public virtual extern bool Listen(
            [MarshalAs(UnmanagedType.BStr)] string strIPAddress, 
            int iPortNo);

        // [id(0x00000002)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        public virtual extern void Disconnect();

        // [id(0x00000007)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        public virtual extern void ReceiverVideoNoVideoImage(
            [MarshalAs(UnmanagedType.BStr)] string strBmpFile);

        // [id(0x00000008)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(8)]
        public virtual extern string GetIPAddress();

        // [id(0x00000012)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(18)]
        public virtual extern bool SnapShot(
            int iIndex, 
            [MarshalAs(UnmanagedType.BStr)] string strFileName);

        // [id(0x00000021)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(33)]
        public virtual extern void CloseOneToOneMode();

        // [id(0x00000023)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(35)]
        public virtual extern void ShowOneToOneMode(short iIndex);
        #endregion

    }

    /// <summary>
    ///_DVideoChatReceiver
    ///</summary>
    [ComImport()]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [Guid("903DBC8F-4C72-4FFF-932A-8542FBAE1C0B")]
    public interface _DVideoChatReceiver {
        
        // Methods:
        // [id(0xfffffdd8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-552)]
        void AboutBox();

        // [id(0x00000001)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        bool Listen(
            [MarshalAs(UnmanagedType.BStr)] string strIPAddress, 
            int iPortNo);

        // [id(0x00000002)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void Disconnect();

        // [id(0x00000007)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        void ReceiverVideoNoVideoImage(
            [MarshalAs(UnmanagedType.BStr)] string strBmpFile);

        // [id(0x00000008)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        [DispId(8)]
        string GetIPAddress();

        // [id(0x00000012)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(18)]
        bool SnapShot(
            int iIndex, 
            [MarshalAs(UnmanagedType.BStr)] string strFileName);

        // [id(0x00000021)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(33)]
        void CloseOneToOneMode();

        // [id(0x00000023)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(35)]
        void ShowOneToOneMode(short iIndex);
    }

    /// <summary>
    ///Delegates make the PIA event interface look like the original coclass's event interface
    ///The _DVideoChatReceiverEvents_OnNewUserConnectionEventHandler Delegate
    ///</summary>
    [ComVisible(false)]
    public delegate void _DVideoChatReceiverEvents_OnNewUserConnectionEventHandler(
        int iConferenceNumber, 
        int iUserID);
    
    /// <summary>
    ///Delegates make the PIA event interface look like the original coclass's event interface
    ///The _DVideoChatReceiverEvents_OnUserConnectionLostEventHandler Delegate
    ///</summary>
    [ComVisible(false)]
    public delegate void _DVideoChatReceiverEvents_OnUserConnectionLostEventHandler(
        int iConferenceNumber, 
        int iUserID);

    /// <summary>
    ///_DVideoChatReceiverEvents
    ///</summary>
    [ComImportAttribute()]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibTypeAttribute(TypeLibTypeFlags.FDispatchable)]
    [GuidAttribute("7535AD5F-7FA3-40BC-BE5A-BB5D53B59E4E")]
    public interface _DVideoChatReceiverEvents {

        // [id(0x00000001)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void OnNewUserConnection(
            int iConferenceNumber, 
            int iUserID);

        // [id(0x00000002)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void OnUserConnectionLost(
            int iConferenceNumber, 
            int iUserID);
    }
}

#pragma warning restore CS1591
