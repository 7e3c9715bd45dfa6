// Stand-in for the outside Rs232 class that clsSendCommRS232 calls: only the members it uses, doing
// real reads and writes on the tty that the ports folder names for COMn.
using System.IO;

public class Rs232
{
    public enum DataParity { Parity_None }
    public enum DataStopBit { StopBit_1 }

    FileStream stream;

    public byte[] InputStream { get; private set; } = new byte[0];

    public bool IsOpen => stream != null;

    public void Open(int port, int baud, int dataBits, DataParity parity, DataStopBit stopBit, int bufferSize)
    {
        stream = Tty.Open("COM" + port, baud);
    }

    public void Write(byte[] data)
    {
        stream.Write(data, 0, data.Length);
        stream.Flush();
    }

    /// <summary>Reads up to n bytes into InputStream; -1 when nothing more arrives.</summary>
    public int Read(int n)
    {
        var buffer = new byte[n];
        int count = stream.Read(buffer, 0, n);
        if (count <= 0) return -1;
        InputStream = buffer;
        return count;
    }

    public void Close()
    {
        stream?.Close();
        stream = null;
    }
}
