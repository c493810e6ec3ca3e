// Stands in for the ActiveX wrapper AxVideoChatReceiverLib.AxVideoChatReceiver of the vendor's video
// chat receiver control (no COM here). It carries no video: it shows the no-video picture, and Listen
// keeps a TCP line to the conference server stand-in (stubs/AxVideoChatServer.cs), names itself with
// the line "RECEIVER" and raises OnNewUserConnection / OnUserConnectionLost for the server's
// "JOIN <conference> <user>" / "LEAVE <conference> <user>" lines, on the thread that called Listen.
// The server may not be up yet when the receiver starts, so the line is tried again every second
// until Disconnect.
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;

namespace AxVideoChatReceiverLib {

public delegate void _DVideoChatReceiverEvents_OnNewUserConnectionEventHandler(object sender, _DVideoChatReceiverEvents_OnNewUserConnectionEvent e);
public delegate void _DVideoChatReceiverEvents_OnUserConnectionLostEventHandler(object sender, _DVideoChatReceiverEvents_OnUserConnectionLostEvent e);

public class _DVideoChatReceiverEvents_OnNewUserConnectionEvent {
    public int iConferenceNumber;
    public int iUserID;
    public _DVideoChatReceiverEvents_OnNewUserConnectionEvent(int iConferenceNumber, int iUserID) {
        this.iConferenceNumber = iConferenceNumber;
        this.iUserID = iUserID;
    }
}

public class _DVideoChatReceiverEvents_OnUserConnectionLostEvent {
    public int iConferenceNumber;
    public int iUserID;
    public _DVideoChatReceiverEvents_OnUserConnectionLostEvent(int iConferenceNumber, int iUserID) {
        this.iConferenceNumber = iConferenceNumber;
        this.iUserID = iUserID;
    }
}

public class AxVideoChatReceiver : Control, ISupportInitialize {

    private object m_Run;
    private TcpClient m_Client;

    public event _DVideoChatReceiverEvents_OnNewUserConnectionEventHandler OnNewUserConnection;
    public event _DVideoChatReceiverEvents_OnUserConnectionLostEventHandler OnUserConnectionLost;

    /// <summary>Designer state of the ActiveX control; nothing is kept in it here.</summary>
    public AxHost.State OcxState { get; set; }

    /// <summary>Shows the picture in place of video (read through a stream, so "\" paths work under MONO_IOMAP).</summary>
    public virtual void ReceiverVideoNoVideoImage(string strBmpFile) {
        // A picture that is not there leaves the window without one.
        if (!File.Exists(strBmpFile)) return;
        BackgroundImage = Image.FromStream(new MemoryStream(File.ReadAllBytes(strBmpFile)));
        BackgroundImageLayout = ImageLayout.Stretch;
    }

    /// <summary>Returns True: the line to the server is kept up from now on.</summary>
    public virtual bool Listen(string strIPAddress, int iPortNo) {
        Disconnect();
        object run = new object();
        SynchronizationContext context = SynchronizationContext.Current;
        m_Run = run;
        Thread t = new Thread(() => {
            while (m_Run == run) {
                try {
                    using (TcpClient c = new TcpClient(strIPAddress, iPortNo)) {
                        lock (this) {
                            if (m_Run != run) return;
                            m_Client = c;
                        }
                        StreamWriter w = new StreamWriter(c.GetStream());
                        w.WriteLine("RECEIVER");
                        w.Flush();
                        StreamReader r = new StreamReader(c.GetStream());
                        string line;
                        while ((line = r.ReadLine()) != null) {
                            string[] a = line.Split(' ');
                            var conf = int.Parse(a[1]);
                            var user = int.Parse(a[2]);
                            SendOrPostCallback raise = _ => {
                                if (m_Run != run) return;
                                if (a[0] == "JOIN" && OnNewUserConnection != null)
                                    OnNewUserConnection(this, new _DVideoChatReceiverEvents_OnNewUserConnectionEvent(conf, user));
                                else if (a[0] == "LEAVE" && OnUserConnectionLost != null)
                                    OnUserConnectionLost(this, new _DVideoChatReceiverEvents_OnUserConnectionLostEvent(conf, user));
                            };
                            if (context != null) context.Post(raise, null); else raise(null);
                        }
                    }
                } catch (SocketException) { } catch (IOException) { } catch (System.ObjectDisposedException) { }
                Thread.Sleep(1000);
            }
        });
        t.IsBackground = true;
        t.Start();
        return true;
    }

    public virtual void Disconnect() {
        lock (this) {
            m_Run = null;
            if (m_Client != null) m_Client.Close();
            m_Client = null;
        }
    }

    protected override void Dispose(bool disposing) {
        if (disposing) Disconnect();
        base.Dispose(disposing);
    }

    void ISupportInitialize.BeginInit() { }
    void ISupportInitialize.EndInit() { }
}
}
