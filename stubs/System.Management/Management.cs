// Stand-in for the framework's System.Management (WMI), for machines without Hyper-V and WMI.
// It holds only the members this project calls; the host it answers for is HyperVHost.
using System.Collections;
using System.Collections.Generic;
using System.Globalization;

namespace System.Management
{
    /// <summary>
    /// The scope, searcher and object types pass the path, WQL text and method calls on to
    /// HyperVHost, which reads the host file again on each call.
    /// </summary>
    public class ManagementException : SystemException
    {
        public ManagementException(string message) : base(message) { }
    }

    public class ConnectionOptions
    {
        public string Username { get; set; }
        public string Password { get; set; }
    }

    public class InvokeMethodOptions { }

    public class ObjectQuery
    {
        public ObjectQuery(string queryString) { QueryString = queryString; }
        public string QueryString { get; set; }
    }

    public class ManagementScope
    {
        private readonly string path;
        private readonly ConnectionOptions options;

        public ManagementScope(string path, ConnectionOptions options)
        {
            this.path = path;
            this.options = options ?? new ConnectionOptions();
        }

        internal HyperVHost Host { get; private set; }
        internal string Namespace { get; private set; }

        /// <summary>\\host\root\virtualization selects the host's file and the namespace in it.</summary>
        public void Connect()
        {
            // A path with no leading host, such as root\virtualization, is taken here as host
            // "root", whereas the real ManagementScope connects to the local machine.
            string[] parts = path.TrimStart('\\').Split(new[] { '\\' }, 2);
            if (parts.Length < 2)
                throw new ManagementException("Invalid namespace");
            Host = HyperVHost.Open(parts[0], options);
            Namespace = parts[1];
        }
    }

    public class ManagementObjectSearcher : IDisposable
    {
        private readonly ManagementScope scope;
        private readonly ObjectQuery query;

        public ManagementObjectSearcher(ManagementScope scope, ObjectQuery query)
        {
            this.scope = scope;
            this.query = query;
        }

        public ManagementObjectCollection Get()
        {
            if (scope.Host == null)
                scope.Connect();
            return new ManagementObjectCollection(scope.Host.Query(scope.Namespace, query.QueryString));
        }

        public void Dispose() { }
    }

    public class ManagementObjectCollection : IEnumerable, IDisposable
    {
        private readonly List<ManagementObject> objects;

        internal ManagementObjectCollection(List<ManagementObject> objects) { this.objects = objects; }

        public int Count { get { return objects.Count; } }
        public IEnumerator GetEnumerator() { return objects.GetEnumerator(); }
        public void Dispose() { }
    }

    public class ManagementBaseObject : IDisposable
    {
        internal readonly Dictionary<string, object> Values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        public object this[string propertyName]
        {
            get
            {
                object value;
                if (!Values.TryGetValue(propertyName, out value))
                    throw new ManagementException("Not found");
                return value;
            }
            set { Values[propertyName] = value; }
        }

        public void Dispose() { }
    }

    public class ManagementObject : ManagementBaseObject
    {
        internal HyperVHost Host;
        internal string Namespace;
        internal string ClassName;
        internal int Index;

        public ManagementBaseObject GetMethodParameters(string methodName)
        {
            // Returns an empty object rather than one holding the method's parameters, and its
            // indexer then takes any name, unlike the real class.
            return new ManagementBaseObject();
        }

        public ManagementBaseObject InvokeMethod(string methodName, ManagementBaseObject inParameters, InvokeMethodOptions options)
        {
            return Host.Invoke(this, methodName, inParameters ?? new ManagementBaseObject());
        }
    }

    public static class ManagementDateTimeConverter
    {
        /// <summary>A DMTF date, yyyymmddHHMMSS.mmmmmmsUUU, UUU being the offset from UTC in minutes.</summary>
        public static DateTime ToDateTime(string dmtfDate)
        {
            DateTime time = DateTime.ParseExact(dmtfDate.Substring(0, 21), "yyyyMMddHHmmss.ffffff", CultureInfo.InvariantCulture);
            int offset = int.Parse(dmtfDate.Substring(21), CultureInfo.InvariantCulture);
            return DateTime.SpecifyKind(time.AddMinutes(-offset), DateTimeKind.Utc).ToLocalTime();
        }
    }
}
