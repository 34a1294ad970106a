/*
 * Gives each test its own temporary copy of localhost.xml, points WMI_STUB_HOSTS at that folder,
 * lets tests look up elements in the copy, and removes both on disposal.
 */
using System;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace HVVMSwitch.Tests
{
    /// <summary>A copy of the stand-in's host file in a temporary folder, which the stand-in reads while the test runs.</summary>
    public class StandInHost : IDisposable
    {
        public readonly string Folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());

        public StandInHost()
        {
            Directory.CreateDirectory(Folder);
            string hosts = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "hosts");
            File.Copy(Path.Combine(hosts, "localhost.xml"), Path.Combine(Folder, "localhost.xml"));
            // This variable is process-wide, so parallel tests would redirect each other; the
            // assembly attribute disables parallel runs.
            Environment.SetEnvironmentVariable("WMI_STUB_HOSTS", Folder);
        }

        public XElement Instance(string className, string property, string value)
        {
            // The file is reloaded on each call, so later changes to it are seen. Single throws
            // unless exactly one element matches, and an element without the attribute never
            // matches.
            return XDocument.Load(Path.Combine(Folder, "localhost.xml")).Descendants(className).Single(e => (string)e.Attribute(property) == value);
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("WMI_STUB_HOSTS", null);
            // The recursive delete also removes any files written into the folder during the test.
            Directory.Delete(Folder, true);
        }
    }
}
