namespace VideoChatServerLib
{
using System.Runtime.InteropServices;

///<summary>VideoChatServer: the coclass interface.</summary>
[ComImport]
[Guid("D8A61225-B36C-4D81-911A-E2D7D2BEFBB1")]
[CoClass(typeof(VideoChatServerClass))]
public interface VideoChatServer : _DVideoChatServer, _DVideoChatServerEvents_Event
{
}

///<summary>The provider offers its events as add_/remove_ methods, so this interface stays empty.</summary>
[ComVisible(false)]
public interface _DVideoChatServerEvents_Event
{
}

internal sealed partial class _DVideoChatServerEvents_EventProvider
{
  ///<summary>Unadvises every sink and releases the connection point.</summary>
  public void Finalize()
  {
    lock(this)
    {
      if (m_ConnectionPoint == null) return;
      foreach (_DVideoChatServerEvents_SinkHelper SinkHelper in m_aEventSinkHelpers)
      {
        m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
      }
      Marshal.ReleaseComObject(m_ConnectionPoint);
      m_ConnectionPoint = null;
      m_aEventSinkHelpers = null;
    }
  }
}
}
