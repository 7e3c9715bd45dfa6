// Part of the stand-in for the outside serial libraries (JH.CommBase, Rs232): finds port COMn in the
// ports folder (NORMEVEX_PORTS, default /tmp/normevex-ports) and opens its tty raw, 8N1.
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;

static class Tty
{
    public static string PortsFolder =>
        Environment.GetEnvironmentVariable("NORMEVEX_PORTS") ?? "/tmp/normevex-ports";

    /// <summary>The entry whose name ends with "(COMn)", or null.</summary>
    public static string Find(string port)
    {
        if (!Directory.Exists(PortsFolder)) return null;
        return Directory.GetFileSystemEntries(PortsFolder)
            .FirstOrDefault(p => Path.GetFileName(p).EndsWith("(" + port + ")", StringComparison.OrdinalIgnoreCase));
    }

    public static FileStream Open(string port, int baud)
    {
        string path = Find(port) ?? throw new IOException(port + " not found in " + PortsFolder);
        var stty = Process.Start(new ProcessStartInfo("stty",
            $"-F \"{path}\" {baud} cs8 -parenb -cstopb raw -echo min 0 time 2") { UseShellExecute = false });
        stty.WaitForExit();
        if (stty.ExitCode != 0) throw new IOException("stty failed on " + path);
        return new FileStream(path, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1);
    }
}
