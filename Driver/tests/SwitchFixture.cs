using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Xunit;

namespace Driver.Tests
{
    /// <summary>Runs the switch stand-in on COM1 in a ports folder of its own for the tests.</summary>
    public sealed class SwitchFixture : IDisposable
    {
        readonly Process process;

        public SwitchFixture()
        {
            // The process id in the folder name keeps concurrent test runs apart.
            string ports = Path.Combine(Path.GetTempPath(), "normevex-driver-tests-" + Process.GetCurrentProcess().Id);
            Environment.SetEnvironmentVariable("NORMEVEX_PORTS", ports);
            string root = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(root, "stubs", "switch.sh"))) root = Path.GetDirectoryName(root);
            process = Process.Start(new ProcessStartInfo("bash", $"\"{Path.Combine(root, "stubs", "switch.sh")}\" 1 440SR 4711 3 \"Version 1.2\"") { UseShellExecute = false });
            // Polls for at most 100 × 100 ms = 10 s, then waits 1 s more.
            for (int i = 0; i < 100 && !File.Exists(Path.Combine(ports, "USB - Serial Port (COM1)")); i++) Thread.Sleep(100);
            Thread.Sleep(1000);
        }

        public void Dispose()
        {
            Process.Start("kill", process.Id.ToString()).WaitForExit();
            process.WaitForExit();
        }
    }

    /// <summary>
    /// A single SwitchFixture serves both test classes; it is created before the first of their
    /// tests and disposed after the last.
    /// </summary>
    [CollectionDefinition("switch")]
    public class SwitchCollection : ICollectionFixture<SwitchFixture> { }
}
