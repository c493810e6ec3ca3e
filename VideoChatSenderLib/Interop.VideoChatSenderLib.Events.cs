/*
 * Declares the sender coclass interface, which joins the _Dvideochat methods with the SendStream
 * event, and the event provider's teardown, which detaches each advised sink by its cookie before
 * releasing the connection point.
 */
namespace VideoChatSenderLib {
    using System.Runtime.InteropServices;

    /// <summary>
    /// VideoChatSender: the coclass interface.
    /// </summary>
    [ComImport]
    [Guid("6630B22F-6436-4405-B0D8-F9C1A6E3D539")]
    [CoClass(typeof(VideoChatSenderClass))]
    public interface VideoChatSender : _Dvideochat, _DvideochatEvents_Event {
    }

    [ComVisible(false)]
    public interface _DvideochatEvents_Event {
        event _DvideochatEvents_SendStreamEventHandler SendStream;
    }

    internal sealed partial class _DvideochatEvents_EventProvider {
        /// <summary>
        /// Unadvises every sink and releases the connection point.
        /// </summary>
        public void Finalize() {
            lock (this) {
                // A null connection point means no sink is advised or teardown already ran, so a
                // repeat call returns here instead of walking a null list.
                if (this.m_ConnectionPoint == null) {
                    return;
                }
                foreach (_DvideochatEvents_SinkHelper sinkHelper in this.m_aEventSinkHelpers) {
                    this.m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                }
                Marshal.ReleaseComObject(this.m_ConnectionPoint);
                // Nulling both fields together keeps a later call at the check above.
                this.m_ConnectionPoint = null;
                this.m_aEventSinkHelpers = null;
            }
        }
    }
}
