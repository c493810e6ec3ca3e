/*
 * Receives the COM server's event callbacks and relays each to its owning AxVideoChatServer,
 * wrapping the conference number and user ID in an event object.
 */
using AxHost = System.Windows.Forms.AxHost;

namespace AxVideoChatServerLib {

/// <summary>
/// With ClassInterfaceType.None, COM sees only the implemented event interface.
/// </summary>
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)] 
public class AxVideoChatServerEventMulticaster : VideoChatServerLib._DVideoChatServerEvents {
    
    /// <summary>
    /// Every callback dereferences this, so it must be non-null.
    /// </summary>
    private AxVideoChatServer parent;
    
    public AxVideoChatServerEventMulticaster(AxVideoChatServer parent) {
        this.parent = parent;
    }
    
    public virtual void ClientConnected(int iConfNumber, int iUserID) {
        _DVideoChatServerEvents_ClientConnectedEvent e = new _DVideoChatServerEvents_ClientConnectedEvent(iConfNumber, iUserID);
        // The sender passed on is the parent control, not this relay.
        this.parent.RaiseOnClientConnected(parent, e);
    }
    
    public virtual void ClientDisconnected(int iConfNumber, int iUserID) {
        _DVideoChatServerEvents_ClientDisconnectedEvent e = new _DVideoChatServerEvents_ClientDisconnectedEvent(iConfNumber, iUserID);
        this.parent.RaiseOnClientDisconnected(parent, e);
    }
}
}
