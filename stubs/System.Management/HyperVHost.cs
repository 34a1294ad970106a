// Stand-in for a Hyper-V host reached through WMI. Its state is the XML file hosts/<host>.xml beside
// this dll (or in the folder named by WMI_STUB_HOSTS): <Types> gives each class's CIM property types
// (string where none is given), each <Namespace> holds the instances, one element per instance named
// after its class, one attribute per property, arrays separated by '|'. Every query reads the file,
// every method invoked writes it back, so the next query, from any process, sees the change.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using System.Xml.Linq;

namespace System.Management
{
    /// <summary>
    /// Answers WMI calls from an XML file and has no counterpart in System.Management: Open finds
    /// the file and checks credentials, Query matches WQL with regular expressions and returns
    /// objects that remember their element's position, and Invoke runs a Methods entry on the
    /// element at that position, then saves the file.
    /// </summary>
    internal class HyperVHost
    {
        private delegate void Method(XElement ns, XElement instance, ManagementBaseObject inParameters, ManagementBaseObject outParameters);

        private static readonly Dictionary<string, Method> Methods = new Dictionary<string, Method>(StringComparer.OrdinalIgnoreCase)
        {
            // The requested state becomes the machine's state.
            { "Msvm_ComputerSystem.RequestStateChange", (ns, vm, i, o) => vm.SetAttributeValue("EnabledState", Format(i["RequestedState"])) },
            // The guest shuts down and its machine turns off; the request is kept on the component.
            { "Msvm_ShutdownComponent.InitiateShutdown", (ns, component, i, o) =>
                {
                    component.SetAttributeValue("Force", Format(i["Force"]));
                    component.SetAttributeValue("Reason", i["Reason"]);
                    Find(ns, "Msvm_ComputerSystem", "Name", (string)component.Attribute("SystemName")).SetAttributeValue("EnabledState", 3);
                } },
            // The stand-in is no renderer: the thumbnail is a blank image of the requested size, 2 bytes (RGB565) a pixel.
            { "Msvm_VirtualSystemManagementService.GetVirtualSystemThumbnailImage", (ns, service, i, o) =>
                o["ImageData"] = new byte[2 * System.Convert.ToInt32(i["WidthPixels"]) * System.Convert.ToInt32(i["HeightPixels"])] },
            // The machine's DVD drive is connected to the given host drive or ISO file, or to nothing.
            { "Msvm_VirtualSystemManagementService.ModifyVirtualSystemResources", (ns, service, i, o) =>
                ns.Elements().First(e => Is(e, "Msvm_DVDDrive") && (string)e.Attribute("SystemName") == (string)i["ComputerSystem"] && (string)e.Attribute("DeviceID") == (string)i["DeviceID"])
                    .SetAttributeValue("Connection", i["Connection"]) },
        };

        private readonly string filePath;

        private HyperVHost(string filePath) { this.filePath = filePath; }

        /// <summary>A host with no file is unreachable; where its file names credentials, others are refused.</summary>
        internal static HyperVHost Open(string hostName, ConnectionOptions options)
        {
            string folder = Environment.GetEnvironmentVariable("WMI_STUB_HOSTS");
            if (string.IsNullOrEmpty(folder))
                folder = Path.Combine(Path.GetDirectoryName(typeof(HyperVHost).Assembly.Location), "hosts");
            string file = Directory.Exists(folder)
                ? Directory.GetFiles(folder, "*.xml").FirstOrDefault(f => string.Equals(Path.GetFileNameWithoutExtension(f), hostName, StringComparison.OrdinalIgnoreCase))
                : null;
            if (file == null)
                throw new COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", unchecked((int)0x800706BA));
            XElement root = XDocument.Load(file).Root;
            string username = (string)root.Attribute("Username");
            if (!string.IsNullOrEmpty(username)
                && (!string.Equals(username, options.Username, StringComparison.OrdinalIgnoreCase) || (string)root.Attribute("Password") != (options.Password ?? "")))
                throw new UnauthorizedAccessException("Access is denied. (Exception from HRESULT: 0x80070005 (E_ACCESSDENIED))");
            return new HyperVHost(file);
        }

        internal List<ManagementObject> Query(string nameSpace, string wql)
        {
            // Only the SELECT ... FROM class [WHERE ...] form is accepted, so WQL that real WMI
            // takes, such as ASSOCIATORS OF or REFERENCES OF, fails here with Invalid query.
            Match query = Regex.Match(wql, @"^\s*SELECT\s+(?<list>.+?)\s+FROM\s+(?<class>\w+)(?:\s+WHERE\s+(?<where>.+?))?\s*$", RegexOptions.IgnoreCase | RegexOptions.Singleline);
            if (!query.Success)
                throw new ManagementException("Invalid query");
            string className = query.Groups["class"].Value;
            List<Condition> conditions = ParseWhere(query.Groups["where"].Value);
            string list = query.Groups["list"].Value.Trim();
            string[] selected = list == "*" ? null : list.Split(',').Select(p => p.Trim()).ToArray();

            XElement root = XDocument.Load(filePath).Root;
            XElement ns = Namespace(root, nameSpace);
            Dictionary<string, string> types = Types(root, className);
            var result = new List<ManagementObject>();
            int index = 0;
            foreach (XElement instance in ns.Elements())
            {
                if (Is(instance, className) && conditions.All(c => c.Matches(instance)))
                {
                    var obj = new ManagementObject { Host = this, Namespace = nameSpace, ClassName = instance.Name.LocalName, Index = index };
                    IEnumerable<string> names = selected ?? types.Keys.Concat(instance.Attributes().Select(a => a.Name.LocalName)).Distinct(StringComparer.OrdinalIgnoreCase);
                    foreach (string name in names)
                        obj[name] = Value(instance.Attributes().FirstOrDefault(a => string.Equals(a.Name.LocalName, name, StringComparison.OrdinalIgnoreCase)), types, name);
                    result.Add(obj);
                }
                index++;
            }
            return result;
        }

        internal ManagementBaseObject Invoke(ManagementObject target, string methodName, ManagementBaseObject inParameters)
        {
            Method method;
            // Only the four Class.Method pairs in Methods exist here, and any other method fails
            // with Invalid method, while a real provider runs every method its class defines.
            if (!Methods.TryGetValue(target.ClassName + "." + methodName, out method))
                throw new ManagementException("Invalid method");
            XDocument document = XDocument.Load(filePath);
            XElement ns = Namespace(document.Root, target.Namespace);
            var outParameters = new ManagementBaseObject();
            method(ns, ns.Elements().ElementAt(target.Index), inParameters, outParameters);
            // ReturnValue is always 0 and no Job is returned, so callers never get the 4096 "job
            // started" answer that Hyper-V methods such as RequestStateChange can give on a real
            // host.
            outParameters["ReturnValue"] = 0u;
            document.Save(filePath);
            return outParameters;
        }

        private static XElement Namespace(XElement root, string name)
        {
            XElement ns = root.Elements("Namespace").FirstOrDefault(n => string.Equals((string)n.Attribute("Name"), name, StringComparison.OrdinalIgnoreCase));
            if (ns == null)
                throw new ManagementException("Invalid namespace");
            return ns;
        }

        private static bool Is(XElement instance, string className)
        {
            return string.Equals(instance.Name.LocalName, className, StringComparison.OrdinalIgnoreCase);
        }

        private static XElement Find(XElement ns, string className, string property, string value)
        {
            return ns.Elements().First(e => Is(e, className) && string.Equals((string)e.Attribute(property), value, StringComparison.OrdinalIgnoreCase));
        }

        private static Dictionary<string, string> Types(XElement root, string className)
        {
            XElement declared = root.Elements("Types").Elements().FirstOrDefault(e => Is(e, className));
            var types = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (declared != null)
                foreach (XAttribute type in declared.Attributes())
                    types[type.Name.LocalName] = type.Value;
            return types;
        }

        /// <summary>The property's text as its CIM type: uint16 as ushort, string[] as string[], datetime as DMTF text.</summary>
        private static object Value(XAttribute attribute, Dictionary<string, string> types, string name)
        {
            if (attribute == null)
                return null;
            string type;
            if (!types.TryGetValue(name, out type))
                type = "string";
            if (type.EndsWith("[]"))
            {
                string element = type.Substring(0, type.Length - 2);
                string[] items = attribute.Value.Length == 0 ? new string[0] : attribute.Value.Split('|');
                Array array = Array.CreateInstance(ClrType(element), items.Length);
                for (int i = 0; i < items.Length; i++)
                    array.SetValue(Convert(items[i], element), i);
                return array;
            }
            return Convert(attribute.Value, type);
        }

        private static Type ClrType(string cimType)
        {
            switch (cimType)
            {
                case "uint8": return typeof(byte);
                case "uint16": return typeof(ushort);
                case "uint32": return typeof(uint);
                case "uint64": return typeof(ulong);
                case "sint16": return typeof(short);
                case "sint32": return typeof(int);
                case "sint64": return typeof(long);
                case "boolean": return typeof(bool);
                // CIM types that are not listed, such as real32, real64 or char16, come back as
                // strings here, whereas System.Management gives float, double and char.
                default: return typeof(string);
            }
        }

        private static object Convert(string text, string cimType)
        {
            return System.Convert.ChangeType(text, ClrType(cimType), CultureInfo.InvariantCulture);
        }

        private static string Format(object value)
        {
            if (value is bool)
                return (bool)value ? "true" : "false";
            var items = value as Array;
            if (items != null)
                return string.Join("|", items.Cast<object>().Select(Format));
            return System.Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        private class Condition
        {
            internal string Property;
            internal bool Equal;
            internal string Literal;

            internal bool Matches(XElement instance)
            {
                XAttribute attribute = instance.Attributes().FirstOrDefault(a => string.Equals(a.Name.LocalName, Property, StringComparison.OrdinalIgnoreCase));
                bool same = attribute != null && string.Equals(attribute.Value, Literal, StringComparison.OrdinalIgnoreCase);
                return same == Equal;
            }
        }

        /// <summary>prop = 'text' | prop != value | prop &lt;&gt; value, joined by AND; \\ and \' escape in literals.</summary>
        private static List<Condition> ParseWhere(string where)
        {
            var conditions = new List<Condition>();
            if (where.Length == 0)
                return conditions;
            // Unlike WQL, this does not parse OR, NOT, LIKE or ordering comparisons, and matching
            // compares the attribute's raw text rather than a typed value.
            var pattern = new Regex(@"\G\s*(?<prop>\w+)\s*(?<op>=|!=|<>)\s*(?:'(?<text>(?:\\.|[^'\\])*)'|(?<word>[^\s']+))\s*(?:AND\b|$)", RegexOptions.IgnoreCase);
            int position = 0;
            while (position < where.Length)
            {
                Match match = pattern.Match(where, position);
                if (!match.Success || match.Length == 0)
                    throw new ManagementException("Invalid query");
                conditions.Add(new Condition
                {
                    Property = match.Groups["prop"].Value,
                    Equal = match.Groups["op"].Value == "=",
                    Literal = match.Groups["text"].Success ? Regex.Replace(match.Groups["text"].Value, @"\\(.)", "$1") : match.Groups["word"].Value,
                });
                position = match.Index + match.Length;
            }
            return conditions;
        }
    }
}
