// WMI stand-in (a host): only the members that clsGlobal.Detect and frmOverView's Detect, GetDevices
// and w_EventArrived use. "Select * from Win32_PnPEntity" yields one object per entry of the ports
// folder (NORMEVEX_PORTS, default /tmp/normevex-ports), its "Name" the entry's name; a watcher on
// Win32_DeviceChangeEvent raises EventArrived whenever that folder's entries change.
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Threading;

namespace System.Management
{
    static class PortsFolder
    {
        public static string[] Names()
        {
            string folder = Environment.GetEnvironmentVariable("NORMEVEX_PORTS") ?? "/tmp/normevex-ports";
            if (!Directory.Exists(folder)) return new string[0];
            return Directory.GetFileSystemEntries(folder).Select(Path.GetFileName).OrderBy(n => n).ToArray();
        }
    }

    public class ManagementObject
    {
        readonly Dictionary<string, object> properties;
        internal ManagementObject(Dictionary<string, object> properties) { this.properties = properties; }
        public object this[string propertyName] => properties[propertyName];
    }

    public class ManagementObjectCollection : IEnumerable, IDisposable
    {
        readonly List<ManagementObject> objects;
        internal ManagementObjectCollection(List<ManagementObject> objects) { this.objects = objects; }
        public IEnumerator GetEnumerator() => objects.GetEnumerator();
        public void Dispose() { }
    }

    public class ManagementObjectSearcher : IDisposable
    {
        readonly string query;
        public ManagementObjectSearcher(string queryString) { query = queryString; }

        public ManagementObjectCollection Get()
        {
            if (!query.Trim().EndsWith("Win32_PnPEntity", StringComparison.OrdinalIgnoreCase))
                throw new NotSupportedException(query);
            return new ManagementObjectCollection(PortsFolder.Names()
                .Select(n => new ManagementObject(new Dictionary<string, object> { ["Name"] = n })).ToList());
        }

        public void Dispose() { }
    }

    public class WqlEventQuery
    {
        public WqlEventQuery(string queryOrEventClassName) { QueryString = queryOrEventClassName; }
        public string QueryString { get; }
    }

    public class EventArrivedEventArgs : EventArgs { }

    public delegate void EventArrivedEventHandler(object sender, EventArrivedEventArgs e);

    public class ManagementEventWatcher
    {
        public ManagementEventWatcher(WqlEventQuery query) { }

        public event EventArrivedEventHandler EventArrived;

        /// <summary>Watches the ports folder on a thread of its own, as WMI delivers events.</summary>
        public void Start()
        {
            var watcher = new Thread(() =>
            {
                string last = string.Join("\n", PortsFolder.Names());
                while (true)
                {
                    Thread.Sleep(500);
                    string now = string.Join("\n", PortsFolder.Names());
                    if (now == last) continue;
                    last = now;
                    // As WMI does, a handler's failure does not stop the events that follow.
                    try { EventArrived?.Invoke(this, new EventArrivedEventArgs()); }
                    catch (Exception) { }
                }
            }) { IsBackground = true };
            watcher.Start();
        }
    }
}
