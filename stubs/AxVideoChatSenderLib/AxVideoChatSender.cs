// Stands in for the ActiveX wrapper AxVideoChatSenderLib.AxVideoChatSender of the vendor's video chat
// sender control (no COM here). It carries no video: it reports one video and one audio device, and
// Connect keeps a TCP line to the conference server stand-in (stubs/AxVideoChatServer.cs) on which it
// names its conference and user in one text line, "SENDER <conference> <user>"; closing the line leaves.
// The server may not be up yet when the sender starts, so the line is tried again every second until
// Disconnect.
using System.ComponentModel;
using System.IO;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;

namespace AxVideoChatSenderLib {

public class AxVideoChatSender : Control, ISupportInitialize {

    private object m_Run;
    private TcpClient m_Client;

    /// <summary>Designer state of the ActiveX control; nothing is kept in it here.</summary>
    public AxHost.State OcxState { get; set; }

    public string LicenseKey { get; set; }

    /// <summary>Conference and user that Connect names to the server.</summary>
    public int ConferenceNumber { get; set; }
    public int UserID { get; set; }

    public short GetVideoDeviceCount() { return 1; }

    public short GetAudioDeviceCount() { return 1; }

    public string GetAudioDeviceName(short iIndex) {
        return iIndex == 0 ? "Stand-in audio device" : "";
    }

    /// <summary>Returns 1: the line to the server is kept up from now on.</summary>
    public short Connect(string strIPAddress, int iPortNo) {
        Disconnect();
        object run = new object();
        string hello = "SENDER " + ConferenceNumber + " " + UserID;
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
                        w.WriteLine(hello);
                        w.Flush();
                        StreamReader r = new StreamReader(c.GetStream());
                        while (r.ReadLine() != null) { }
                    }
                } catch (SocketException) { } catch (IOException) { } catch (System.ObjectDisposedException) { }
                Thread.Sleep(1000);
            }
        });
        t.IsBackground = true;
        t.Start();
        return 1;
    }

    public void Disconnect() {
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
