namespace VideoChatReceiverLib
{
    using System.Runtime.InteropServices;

    /// <summary>
    ///VideoChatReceiver: the coclass interface.
    ///</summary>
    [ComImport]
    [Guid("903DBC8F-4C72-4FFF-932A-8542FBAE1C0B")]
    [CoClass(typeof(VideoChatReceiverClass))]
    public interface VideoChatReceiver : _DVideoChatReceiver, _DVideoChatReceiverEvents_Event
    {
    }

    /// <summary>
    /// The provider offers its events as add_/remove_ methods, so this interface stays empty.
    ///</summary>
    [ComVisible(false)]
    public interface _DVideoChatReceiverEvents_Event
    {
    }

    sealed internal partial class _DVideoChatReceiverEvents_EventProvider
    {
        /// <summary>
        /// Unadvises every sink and releases the connection point.
        /// </summary>
        public void Finalize()
        {
            lock (this)
            {
                if (null == m_ConnectionPoint) return;
                foreach (_DVideoChatReceiverEvents_SinkHelper oSink in m_aEventSinkHelpers)
                {
                    m_ConnectionPoint.Unadvise(oSink.m_dwCookie);
                }
                Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
