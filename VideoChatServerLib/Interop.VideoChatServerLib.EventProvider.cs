namespace VideoChatServerLib
{
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using System.Collections;

///<summary>
///Provides the managed definition of the event interface, _DVideoChatServerEvents.
///Handles adding and removing event handlers, and provides a method to release the event sink.
///</summary>
internal sealed partial class _DVideoChatServerEvents_EventProvider : _DVideoChatServerEvents_Event, IDisposable
{
  ///<summary>
  ///The connection point container that contains the connection point of our event interface.
  ///</summary>
  private IConnectionPointContainer m_ConnectionPointContainer;

  //The _DVideoChatServerEvents_SinkHelper that are wrapping the delegates.
  private System.Collections.ArrayList m_aEventSinkHelpers;

  //The connection point for the _DVideoChatServerEvents event interface.
  private IConnectionPoint m_ConnectionPoint;

  ///<summary>Finds the connection point of the event interface and prepares the list of sink helpers.</summary>
  private void Init()
  {
    Guid _uuid = new Guid(new Byte[] {79, 139, 107, 219, 192, 171, 205, 66, 155, 174, 19, 122, 163, 222, 54, 157 });
    m_ConnectionPointContainer.FindConnectionPoint(ref _uuid, out m_ConnectionPoint);
    m_aEventSinkHelpers = new System.Collections.ArrayList();
  }

  ///<summary>Adds a new delegate to listen to the events coming from the connection point container.</summary>
  public void add_ClientConnected(_DVideoChatServerEvents_ClientConnectedEventHandler ClientConnectedDelegate)
  {
    //Notes:  We make no attempt to prevent the caller from adding the same delegate to us more than once.
    //        The caller is responsible for cleaning up its event sink properly.
    lock(this)
    {
      // The connection point is looked up lazily, on the first add or the first add after a full
      // release.
      if (m_ConnectionPoint == null) Init();

      //Create a new sink helper instance and hook it up.
      _DVideoChatServerEvents_SinkHelper SinkHelper = new _DVideoChatServerEvents_SinkHelper();
      int Cookie;
      // If Advise throws, the helper is never added to the list.
      m_ConnectionPoint.Advise(SinkHelper, out Cookie);
      // The cookie is the only handle Unadvise accepts to disconnect this sink.
      SinkHelper.m_dwCookie = Cookie;
      SinkHelper.m_ClientConnectedDelegate = ClientConnectedDelegate;

      //Place our sink helper into our private array, so we can keep track of it.
      m_aEventSinkHelpers.Add(SinkHelper);
    }
  }


  ///<summary>Removes an existing delegate, and disconnects the incoming event interface if necessary.</summary>
  public void remove_ClientConnected(_DVideoChatServerEvents_ClientConnectedEventHandler ClientConnectedDelegate)
  {
    //Notes:  Accepts the delegate as the parameter and removes the sink helper that
    //        corresponds to this particular delegate.
    lock(this)
    {
      if (m_aEventSinkHelpers != null)
      {
        int HelperCount = m_aEventSinkHelpers.Count;
        // The loop always breaks straight after RemoveAt, so the cached count and index never go
        // stale.
        for (int i=0; i < HelperCount; i++)
        {
          _DVideoChatServerEvents_SinkHelper SinkHelper = (_DVideoChatServerEvents_SinkHelper)(m_aEventSinkHelpers[i]);
          // Helpers made for the other event leave this field null, so it is skipped. Only the
          // first equal delegate is removed, so a delegate added twice needs two removes.
          if ((SinkHelper.m_ClientConnectedDelegate != null) && ((SinkHelper.m_ClientConnectedDelegate.Equals(ClientConnectedDelegate))))
          {
            //Found it!  Now remove it...
            m_aEventSinkHelpers.RemoveAt(i);
            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
            // HelperCount was read before RemoveAt, so a value above 1 means other sinks, for
            // either event, are still advised. The connection point is released only when the last
            // one goes.
            if (HelperCount > 1) break;

            //No need to keep a reference around to the connection point.
            //(Note:  We do this as a convenience to tell when all event sink connections have been released)
            Marshal.ReleaseComObject(this.m_ConnectionPoint);
            m_ConnectionPoint = null;
            // With both fields null, the next add calls Init again and any remove returns at once.
            m_aEventSinkHelpers = null;
            break;
          }
        }
      }
    }
  }


  ///<summary>Adds a new delegate to listen to the events coming from the connection point container.</summary>
  public void add_ClientDisconnected(_DVideoChatServerEvents_ClientDisconnectedEventHandler ClientDisconnectedDelegate)
  {
    //Notes:  We make no attempt to prevent the caller from adding the same delegate to us more than once.
    //        The caller is responsible for cleaning up its event sink properly.
    lock(this)
    {
      if (m_ConnectionPoint == null) Init();

      //Create a new sink helper instance and hook it up.
      _DVideoChatServerEvents_SinkHelper SinkHelper = new _DVideoChatServerEvents_SinkHelper();
      int Cookie;
      m_ConnectionPoint.Advise(SinkHelper, out Cookie);
      SinkHelper.m_dwCookie = Cookie;
      SinkHelper.m_ClientDisconnectedDelegate = ClientDisconnectedDelegate;

      //Place our sink helper into our private array, so we can keep track of it.
      m_aEventSinkHelpers.Add(SinkHelper);
    }
  }


  ///<summary>Removes an existing delegate, and disconnects the incoming event interface if necessary.</summary>
  public void remove_ClientDisconnected(_DVideoChatServerEvents_ClientDisconnectedEventHandler ClientDisconnectedDelegate)
  {
    //Notes:  Accepts the delegate as the parameter and removes the sink helper that
    //        corresponds to this particular delegate.
    lock(this)
    {
      if (m_aEventSinkHelpers != null)
      {
        int HelperCount = m_aEventSinkHelpers.Count;
        for (int i=0; i < HelperCount; i++)
        {
          _DVideoChatServerEvents_SinkHelper SinkHelper = (_DVideoChatServerEvents_SinkHelper)(m_aEventSinkHelpers[i]);
          if ((SinkHelper.m_ClientDisconnectedDelegate != null) && ((SinkHelper.m_ClientDisconnectedDelegate.Equals(ClientDisconnectedDelegate))))
          {
            //Found it!  Now remove it...
            m_aEventSinkHelpers.RemoveAt(i);
            m_ConnectionPoint.Unadvise(SinkHelper.m_dwCookie);
            // HelperCount was read before RemoveAt, so a value above 1 means other sinks, for
            // either event, are still advised. The connection point is released only when the last
            // one goes.
            if (HelperCount > 1) break;

            //No need to keep a reference around to the connection point.
            //(Note:  We do this as a convenience to tell when all event sink connections have been released)
            Marshal.ReleaseComObject(this.m_ConnectionPoint);
            m_ConnectionPoint = null;
            m_aEventSinkHelpers = null;
            break;
          }
        }
      }
    }
  }


  //Constructor, accepts an untyped Object that must expose IConnectionPointContainer.
  public _DVideoChatServerEvents_EventProvider (object TypedObjectWithEvents)
  {
    // The cast throws if the object lacks IConnectionPointContainer. Nothing is advised until an
    // add.
    m_ConnectionPointContainer = (IConnectionPointContainer)TypedObjectWithEvents;
  }


  //IDisposable.Dispose()
  public void Dispose()
  {
    Finalize();
    // After the explicit call, this keeps the finalizer from running again on collection.
    GC.SuppressFinalize(this);
  }
}

}
