// Stands in for the ActiveX wrapper AxVideoChatServerLib.AxVideoChatServer of the vendor's video chat
// server control (no COM here); compiled into 001's assembly beside AxVideoChatServerEventMulticaster.
// It carries no video. It listens on the given TCP port and numbers the conference and its users as
// the classroom expects (conference 5000, users 10000 + 5001*n). Each peer names itself in one text line:
// "SENDER <conference> <user>" (stubs/AxVideoChatSenderLib) or "RECEIVER" (stubs/AxVideoChatReceiverLib).
// A sender of a known user raises ClientConnected, and ClientDisconnected when its line closes; every
// receiver is told "JOIN <conference> <user>" / "LEAVE <conference> <user>". Events come on the thread
// that called InitServer.
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;

namespace AxVideoChatServerLib {

public delegate void _DVideoChatServerEvents_ClientConnectedEventHandler(object sender, _DVideoChatServerEvents_ClientConnectedEvent e);
public delegate void _DVideoChatServerEvents_ClientDisconnectedEventHandler(object sender, _DVideoChatServerEvents_ClientDisconnectedEvent e);

public class _DVideoChatServerEvents_ClientConnectedEvent {
    public int iConfNumber;
    public int iUserID;
    public _DVideoChatServerEvents_ClientConnectedEvent(int iConfNumber, int iUserID) {
        this.iConfNumber = iConfNumber;
        this.iUserID = iUserID;
    }
}

public class _DVideoChatServerEvents_ClientDisconnectedEvent {
    public int iConfNumber;
    public int iUserID;
    public _DVideoChatServerEvents_ClientDisconnectedEvent(int iConfNumber, int iUserID) {
        this.iConfNumber = iConfNumber;
        this.iUserID = iUserID;
    }
}

public class AxVideoChatServer : Control, ISupportInitialize {

    private readonly AxVideoChatServerEventMulticaster eventMulticaster;
    private readonly object sync = new object();
    // conference number -> its users, and how many users it has handed out
    private readonly Dictionary<int, List<int>> conferences = new Dictionary<int, List<int>>();
    private readonly Dictionary<int, int> userCounts = new Dictionary<int, int>();
    private readonly Dictionary<TcpClient, int[]> senders = new Dictionary<TcpClient, int[]>();
    private readonly List<StreamWriter> receivers = new List<StreamWriter>();
    private TcpListener listener;
    private SynchronizationContext context;
    private int timeOut;

    public event _DVideoChatServerEvents_ClientConnectedEventHandler ClientConnected;
    public event _DVideoChatServerEvents_ClientDisconnectedEventHandler ClientDisconnected;

    public AxVideoChatServer() {
        eventMulticaster = new AxVideoChatServerEventMulticaster(this);
    }

    /// <summary>Designer state of the ActiveX control; nothing is kept in it here.</summary>
    public AxHost.State OcxState { get; set; }

    /// <summary>Listens on iPortNo; a new line has iTimeOut seconds (0: no limit) to name itself.</summary>
    public virtual void InitServer(int iPortNo, int iTimeOut) {
        context = SynchronizationContext.Current;
        timeOut = iTimeOut;
        listener = new TcpListener(IPAddress.Any, iPortNo);
        listener.Start();
        TcpListener l = listener;
        Thread t = new Thread(() => {
            try {
                while (true) {
                    TcpClient c = l.AcceptTcpClient();
                    Thread r = new Thread(() => Serve(c));
                    r.IsBackground = true;
                    r.Start();
                }
            } catch (SocketException) { } catch (System.ObjectDisposedException) { }
        });
        t.IsBackground = true;
        t.Start();
    }

    public virtual void UnInitServer() {
        lock (sync) {
            if (listener == null) return;
            listener.Stop();
            listener = null;
            foreach (TcpClient c in senders.Keys) c.Close();
            foreach (StreamWriter w in receivers) w.Close();
            senders.Clear();
            receivers.Clear();
        }
    }

    public virtual int CreateConference() {
        lock (sync) {
            int conf = 5000 + conferences.Count;
            conferences[conf] = new List<int>();
            userCounts[conf] = 0;
            return conf;
        }
    }

    public virtual int AddUser(int iConfNumber) {
        lock (sync) {
            int n = userCounts[iConfNumber]++;
            int user = 10000 + 5001 * n;
            conferences[iConfNumber].Add(user);
            return user;
        }
    }

    private void Serve(TcpClient c) {
        int[] id = null;
        StreamWriter w = null;
        try {
            NetworkStream ns = c.GetStream();
            c.ReceiveTimeout = timeOut * 1000;
            StreamReader r = new StreamReader(ns);
            string[] hello = (r.ReadLine() ?? "").Split(' ');
            c.ReceiveTimeout = 0;
            lock (sync) {
                if (listener == null) { c.Close(); return; }
                if (hello[0] == "RECEIVER") {
                    w = new StreamWriter(ns);
                    w.AutoFlush = true;
                    foreach (int[] s in senders.Values) w.WriteLine("JOIN " + s[0] + " " + s[1]);
                    receivers.Add(w);
                } else if (hello[0] == "SENDER" && hello.Length == 3) {
                    List<int> users;
                    int conf = int.Parse(hello[1]), user = int.Parse(hello[2]);
                    if (conferences.TryGetValue(conf, out users) && users.Contains(user)) {
                        id = new int[] { conf, user };
                        senders[c] = id;
                        Tell("JOIN " + conf + " " + user);
                        Post(() => eventMulticaster.ClientConnected(conf, user));
                    }
                }
            }
            if (id == null && w == null) { c.Close(); return; }
            // The peer sends nothing more; the line stays open until the peer or the server closes it.
            while (r.ReadLine() != null) { }
        } catch (IOException) { } catch (SocketException) { } catch (System.ObjectDisposedException) { } catch (System.FormatException) { }
        lock (sync) {
            c.Close();
            if (w != null) receivers.Remove(w);
            if (id != null && senders.Remove(c)) {
                Tell("LEAVE " + id[0] + " " + id[1]);
                Post(() => eventMulticaster.ClientDisconnected(id[0], id[1]));
            }
        }
    }

    // Called under sync.
    private void Tell(string line) {
        foreach (StreamWriter w in receivers.ToArray()) {
            try { w.WriteLine(line); } catch (IOException) { receivers.Remove(w); } catch (System.ObjectDisposedException) { receivers.Remove(w); }
        }
    }

    private void Post(System.Action a) {
        if (context != null) context.Post(_ => a(), null); else a();
    }

    internal void RaiseOnClientConnected(object sender, _DVideoChatServerEvents_ClientConnectedEvent e) {
        if (ClientConnected != null) ClientConnected(sender, e);
    }

    internal void RaiseOnClientDisconnected(object sender, _DVideoChatServerEvents_ClientDisconnectedEvent e) {
        if (ClientDisconnected != null) ClientDisconnected(sender, e);
    }

    protected override void Dispose(bool disposing) {
        if (disposing) UnInitServer();
        base.Dispose(disposing);
    }

    void ISupportInitialize.BeginInit() { }
    void ISupportInitialize.EndInit() { }
}
}
