// Stand-in for the outside JH.CommBase library (CommBase, CommLine, PortStatus): only the members that
// clsDriverConfig and clsSendComm use, on the tty that the ports folder names for the port.
using System.IO;
using System.Text;
using System.Threading;

namespace JH.CommBase
{
    public enum PortStatus { absent, unavailable, available }

    public abstract class CommBase
    {
        protected FileStream stream;
        Thread receiver;

        /// <summary>Opens COM1, the port the library uses when no settings are given.</summary>
        public bool Open()
        {
            stream = Tty.Open("COM1", 115200);
            receiver = new Thread(Receive) { IsBackground = true };
            receiver.Start(stream);
            return true;
        }

        public void Close()
        {
            var s = stream;
            stream = null;
            receiver?.Join();
            s?.Close();
        }

        public PortStatus IsPortAvailable(string port)
        {
            if (Tty.Find(port) == null) return PortStatus.absent;
            try { Tty.Open(port, 115200).Close(); return PortStatus.available; }
            catch (IOException) { return PortStatus.unavailable; }
        }

        protected void Send(string s)
        {
            byte[] data = Encoding.ASCII.GetBytes(s);
            stream.Write(data, 0, data.Length);
            stream.Flush();
        }

        protected static void Sleep(int milliseconds) => Thread.Sleep(milliseconds);

        protected abstract void OnRxByte(byte b);

        void Receive(object s)
        {
            var input = (FileStream)s;
            var buffer = new byte[256];
            while (stream == input)
            {
                int n = input.Read(buffer, 0, buffer.Length);
                for (int i = 0; i < n; i++) OnRxByte(buffer[i]);
            }
        }
    }

    /// <summary>Delivers each received line, ended by CR or LF, to OnRxLine; empty lines are dropped.</summary>
    public abstract class CommLine : CommBase
    {
        readonly StringBuilder line = new StringBuilder();

        protected override void OnRxByte(byte b)
        {
            if (b != 13 && b != 10) { line.Append((char)b); return; }
            if (line.Length == 0) return;
            string s = line.ToString();
            line.Clear();
            OnRxLine(s);
        }

        protected abstract void OnRxLine(string s);
    }
}
