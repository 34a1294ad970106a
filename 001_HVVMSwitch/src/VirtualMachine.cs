/*
 * Represents one Hyper-V virtual machine on a remote host and acts on it through WMI. The
 * constructor stores the host and the machine's system name, then reads the machine's name, state
 * and summary readings once. Only Read sets these values, and only the constructor calls Read, so
 * they are not refreshed later. Each operation opens its own connection using the host's user,
 * password and host name, and finds the machine's objects by system name. It then either invokes a
 * WMI method (state change, shutdown, thumbnail, DVD connection) or builds lists of disks and
 * drives. Every string placed inside quotes in a WQL query passes through EscapeWql first.
 */
using System;
using System.Management;
using System.Linq;
using System.Collections.Generic;
using System.Drawing;

namespace HVVMSwitch
{
    public class VirtualMachine
    {
        /// <summary>
        /// The host whose credentials and host name every query and method call uses.
        /// </summary>
        private HVServer serverValue = null;
        private string nameValue = String.Empty;
        /// <summary>
        /// The key for every lookup: it is matched against Name or SystemName in each query, and
        /// passed as the target in the service calls.
        /// </summary>
        private string systemNameValue = String.Empty;
        /// <summary>
        /// Stays Unknown if Read finds no matching Msvm_ComputerSystem.
        /// </summary>
        private Statuses statusValue = Statuses.Unknown;

        /// <summary>
        /// Read runs here, so the host must be reachable before the object exists; a failed
        /// connection makes construction throw.
        /// </summary>
        internal VirtualMachine(HVServer server, string systemName)
        {
            serverValue = server;
            systemNameValue = systemName;
            Read();
        }

        public HVServer Server
        {
            get { return serverValue; }
        }

        public string Name
        {
            get { return nameValue; }
        }

        public string SystemName
        {
            get { return systemNameValue; }
        }

        public Statuses Status
        {
            get { return statusValue; }
        }

        // Readings of the machine's summary information and computer system, read with its state.
        public ushort Heartbeat { get; private set; }
        public ushort ProcessorLoad { get; private set; }
        public ushort[] ProcessorLoadHistory { get; private set; }
        public ushort NumberOfProcessors { get; private set; }
        public ulong MemoryUsage { get; private set; }
        public int MemoryAvailable { get; private set; }
        public bool DynamicMemoryEnabled { get; private set; }
        public string GuestOperatingSystem { get; private set; }
        public string IntegrationServicesVersion { get; private set; }
        public string FullyQualifiedDomainName { get; private set; }
        public string[] IPv4Addresses { get; private set; }
        public string[] IPv6Addresses { get; private set; }
        public DateTime InstallDate { get; private set; }
        public ulong OnTimeInMilliseconds { get; private set; }
        public uint ProcessID { get; private set; }
        public ushort NumberOfNumaNodes { get; private set; }

        /// <summary>
        /// Only TurnOn hands back the outcome of ChangeState; the other three state calls discard
        /// it.
        /// </summary>
        public bool TurnOn()
        {
            return ChangeState(Statuses.Enabled);
        }

        public void TurnOff()
        {
            ChangeState(Statuses.Disabled);
        }

        public void Pause()
        {
            ChangeState(Statuses.Paused);
        }

        public void Suspend()
        {
            ChangeState(Statuses.Suspended);
        }

        /// <summary>
        /// Backslashes are doubled before quotes are escaped, so the backslash added for a quote is
        /// not doubled again: a'b\c becomes a\'b\\c.
        /// </summary>
        private static string EscapeWql(string value)
        {
            if (value == null)
                return value;
            return value.Replace("\\", "\\\\").Replace("'", "\\'");
        }

        /// <summary>
        /// Asks the host to move the machine to the given state, passing the enum value as the
        /// requested state, and reports whether the call completed or started a job.
        /// </summary>
        private bool ChangeState(Statuses state)
        {
            ConnectionOptions connection = new ConnectionOptions();
            connection.Username = Server.User;
            connection.Password = Server.Password;

            ManagementScope scope = new ManagementScope("\\\\" + Server.HostName + "\\root\\virtualization", connection);
            scope.Connect();

            // The machine is found by its system name, and the first match carries the
            // RequestStateChange call.
            ObjectQuery query = new ObjectQuery("SELECT * FROM Msvm_ComputerSystem WHERE Name = '" + EscapeWql(systemNameValue) + "'");
            using (ManagementObjectSearcher searcher = new ManagementObjectSearcher(scope, query))
            {
                using (ManagementObjectCollection virtualMachines = searcher.Get())
                using (ManagementObject virtualMachine = virtualMachines.Cast<ManagementObject>().ElementAtOrDefault(0))
                using (ManagementBaseObject inParameters = virtualMachine.GetMethodParameters("RequestStateChange"))
                {
                    inParameters["RequestedState"] = (ushort)state;

                    // 0: the state has changed; 4096: the change has started as a job.
                    uint returnValue = Convert.ToUInt32(virtualMachine.InvokeMethod("RequestStateChange", inParameters, null)["ReturnValue"]);
                    return returnValue == 0 || returnValue == 4096;
                }
            }
        }

        /// <summary>
        /// Asks the guest to shut itself down through the machine's shutdown component, which is
        /// found by the machine's system name. The force flag is passed through unchanged, and the
        /// return value is not checked.
        /// </summary>
        public void Shutdown(bool force)
        {
            ConnectionOptions connection = new ConnectionOptions();
            connection.Username = Server.User;
            connection.Password = Server.Password;

            ManagementScope scope = new ManagementScope("\\\\" + Server.HostName + "\\root\\virtualization", connection);
            scope.Connect();

            ObjectQuery query = new ObjectQuery("SELECT * FROM MSVM_ShutdownComponent WHERE SystemName = '" + EscapeWql(systemNameValue) + "'");
            using (ManagementObjectSearcher searcher = new ManagementObjectSearcher(scope, query))
            {
                using (ManagementObjectCollection virtualMachines = searcher.Get())
                using (ManagementObject virtualMachine = virtualMachines.Cast<ManagementObject>().ElementAtOrDefault(0))
                using (ManagementBaseObject inParameters = virtualMachine.GetMethodParameters("InitiateShutdown"))
                {
                    inParameters["Force"] = force;
                    inParameters["Reason"] = "Shutdown by HVVMSwitch";

                    virtualMachine.InvokeMethod("InitiateShutdown", inParameters, null);
                }
            }
        }

        /// <summary>
        /// Fills the name, state and readings from two queries on the same connection. If several
        /// objects match, the last one wins; if none match, the values keep their defaults.
        /// </summary>
        private void Read()
        {
            ConnectionOptions connection = new ConnectionOptions();
            connection.Username = Server.User;
            connection.Password = Server.Password;

            ManagementScope scope = new ManagementScope("\\\\" + Server.HostName + "\\root\\virtualization", connection);
            scope.Connect();

            ObjectQuery vmQuery = new ObjectQuery("SELECT ElementName, EnabledState, InstallDate, OnTimeInMilliseconds, ProcessID, NumberOfNumaNodes FROM Msvm_ComputerSystem WHERE Name = '" + EscapeWql(systemNameValue) + "'");
            using (ManagementObjectSearcher searcher = new ManagementObjectSearcher(scope, vmQuery))
            {
                using (ManagementObjectCollection virtualMachines = searcher.Get())
                foreach (ManagementBaseObject vm in virtualMachines)
                {
                    nameValue = vm["ElementName"].ToString();
                    // Unboxes the EnabledState value straight to the enum, whose underlying type
                    // is ushort.
                    statusValue = (Statuses)vm["EnabledState"];
                    // A missing install date becomes DateTime.MinValue. Otherwise the WMI DMTF
                    // date string is converted to a DateTime.
                    InstallDate = vm["InstallDate"] == null ? DateTime.MinValue : ManagementDateTimeConverter.ToDateTime((string)vm["InstallDate"]);
                    OnTimeInMilliseconds = Get<ulong>(vm, "OnTimeInMilliseconds");
                    ProcessID = Get<uint>(vm, "ProcessID");
                    NumberOfNumaNodes = Get<ushort>(vm, "NumberOfNumaNodes");
                }
            }

            // The summary object shares the machine's system name as its Name.
            ObjectQuery summaryQuery = new ObjectQuery("SELECT * FROM Msvm_SummaryInformation WHERE Name = '" + EscapeWql(systemNameValue) + "'");
            using (ManagementObjectSearcher searcher = new ManagementObjectSearcher(scope, summaryQuery))
            using (ManagementObjectCollection summaries = searcher.Get())
            foreach (ManagementBaseObject summary in summaries)
            {
                Heartbeat = Get<ushort>(summary, "Heartbeat");
                ProcessorLoad = Get<ushort>(summary, "ProcessorLoad");
                ProcessorLoadHistory = Get<ushort[]>(summary, "ProcessorLoadHistory");
                NumberOfProcessors = Get<ushort>(summary, "NumberOfProcessors");
                MemoryUsage = Get<ulong>(summary, "MemoryUsage");
                MemoryAvailable = Get<int>(summary, "MemoryAvailable");
                DynamicMemoryEnabled = Get<bool>(summary, "DynamicMemoryEnabled");
                GuestOperatingSystem = Get<string>(summary, "GuestOperatingSystem");
                IntegrationServicesVersion = Get<string>(summary, "IntegrationServicesVersion");
                FullyQualifiedDomainName = Get<string>(summary, "FullyQualifiedDomainName");
                // The host's NetworkAddressIPv4 and NetworkAddressIPv6 arrays are exposed under
                // shorter property names.
                IPv4Addresses = Get<string[]>(summary, "NetworkAddressIPv4");
                IPv6Addresses = Get<string[]>(summary, "NetworkAddressIPv6");
            }
        }

        /// <summary>
        /// Indexed by the host's disk Type value: 2 is Fixed, 3 is Dynamic, 4 is Differencing, and
        /// 0 and 1 read as Unknown.
        /// </summary>
        private static readonly string[] DiskTypes = { "Unknown", "Unknown", "Fixed", "Dynamic", "Differencing" };

        /// <summary>
        /// Runs one WQL query in root\ plus the given namespace on the host, over a fresh
        /// connection. The searcher is disposed on return, and the caller enumerates the collection
        /// it returns.
        /// </summary>
        private ManagementObjectCollection Query(string nameSpace, string wql)
        {
            ConnectionOptions connection = new ConnectionOptions();
            connection.Username = Server.User;
            connection.Password = Server.Password;

            ManagementScope scope = new ManagementScope("\\\\" + Server.HostName + "\\root\\" + nameSpace, connection);
            scope.Connect();
            using (ManagementObjectSearcher searcher = new ManagementObjectSearcher(scope, new ObjectQuery(wql)))
                return searcher.Get();
        }

        /// <summary>
        /// First throws InvalidOperationException if the host returns no management service.
        /// </summary>
        private ManagementObject ManagementService()
        {
            return Query("virtualization", "SELECT * FROM Msvm_VirtualSystemManagementService").Cast<ManagementObject>().First();
        }

        /// <summary>The machine's screen as Hyper-V's thumbnail of the given size, whose pixels come as RGB565.</summary>
        public Bitmap GetThumbnailImage(int width, int height)
        {
            // The result is 16 bits per pixel, two bytes each, low byte first.
            ManagementObject service = ManagementService();
            ManagementBaseObject inParameters = service.GetMethodParameters("GetVirtualSystemThumbnailImage");
            inParameters["TargetSystem"] = systemNameValue;
            inParameters["WidthPixels"] = (ushort)width;
            inParameters["HeightPixels"] = (ushort)height;
            byte[] data = (byte[])service.InvokeMethod("GetVirtualSystemThumbnailImage", inParameters, null)["ImageData"];

            Bitmap image = new Bitmap(width, height);
            // Stops at whichever ends first, the requested pixel count or the pairs of bytes in
            // data. Pixels past the end of the data are left untouched in the new bitmap.
            for (int i = 0; i < width * height && 2 * i + 1 < data.Length; i++)
            {
                // Shift binds tighter than |, so this is low | (high << 8). For bytes 0x1F, 0xF8
                // the pixel is 0xF81F.
                int pixel = data[2 * i] | data[2 * i + 1] << 8;
                // Pixel index i fills column i % width and row i / width; with width 80, i = 85
                // lands at (5, 1). The five red bits, six green bits and five blue bits are each
                // scaled to 0..255. For 0xF81F, red is 31, giving 255; green is 0; blue is 31,
                // giving 255. The result is magenta.
                image.SetPixel(i % width, i / width, Color.FromArgb((pixel >> 11) * 255 / 31, (pixel >> 5 & 63) * 255 / 63, (pixel & 31) * 255 / 31));
            }
            return image;
        }

        /// <summary>The machine's virtual hard disks, each with the free space of the host drive that holds it.</summary>
        public List<VirtualHardDisk> VirtualHardDisks
        {
            // Each call queries the host again, once for the machine's disks and once more per
            // disk for its drive's free space.
            get
            {
                List<VirtualHardDisk> disks = new List<VirtualHardDisk>();
                foreach (ManagementBaseObject disk in Query("virtualization", "SELECT * FROM Msvm_VirtualHardDisk WHERE SystemName = '" + EscapeWql(systemNameValue) + "'"))
                {
                    string path = (string)disk["Path"];
                    // Math.Min keeps the index within DiskTypes, so any Type above 4 reads as
                    // Differencing.
                    VirtualHardDisk vhd = new VirtualHardDisk { Name = (string)disk["ElementName"], Type = DiskTypes[Math.Min(Get<ushort>(disk, "Type"), (ushort)4)], ParentPath = (string)disk["ParentPath"],
                        MaxInternalSize = Get<ulong>(disk, "MaxInternalSize"), Path = path, FileSize = Get<ulong>(disk, "FileSize") };
                    // The first two characters of the disk's path, such as C: from C:\VMs\a.vhd,
                    // are matched against the host's logical disk IDs. With no match,
                    // DriveFreeSpace stays 0.
                    foreach (ManagementBaseObject drive in Query("cimv2", "SELECT FreeSpace FROM Win32_LogicalDisk WHERE DeviceID = '" + EscapeWql(path.Substring(0, 2)) + "'"))
                        vhd.DriveFreeSpace = Get<ulong>(drive, "FreeSpace");
                    disks.Add(vhd);
                }
                return disks;
            }
        }

        /// <summary>The host's physical disks that the machine uses directly.</summary>
        public List<PhysicalDisk> PhysicalDisks
        {
            get
            {
                List<PhysicalDisk> disks = new List<PhysicalDisk>();
                // Each disk the machine uses is joined to the host disk whose Index equals its
                // DriveNumber. A disk with no host match adds nothing, and a number inserted into
                // the query needs no quotes or escaping.
                foreach (ManagementBaseObject disk in Query("virtualization", "SELECT ElementName, DriveNumber FROM Msvm_DiskDrive WHERE SystemName = '" + EscapeWql(systemNameValue) + "'"))
                    foreach (ManagementBaseObject drive in Query("cimv2", "SELECT * FROM Win32_DiskDrive WHERE Index = " + Get<uint>(disk, "DriveNumber")))
                        disks.Add(new PhysicalDisk { Name = (string)disk["ElementName"], ID = Get<uint>(disk, "DriveNumber"), Size = Get<ulong>(drive, "Size"), Partitions = Get<uint>(drive, "Partitions"),
                            InterfaceType = (string)drive["InterfaceType"], MediaType = (string)drive["MediaType"], Model = (string)drive["Model"], FirmwareRevision = (string)drive["FirmwareRevision"] });
                return disks;
            }
        }

        /// <summary>The machine's DVD drives; Connection is empty, a host drive or an ISO file's path.</summary>
        public List<DVDDrive> DVDDrives
        {
            get
            {
                // A null Connection becomes an empty string, so callers never see null there.
                return Query("virtualization", "SELECT DeviceID, ElementName, Connection FROM Msvm_DVDDrive WHERE SystemName = '" + EscapeWql(systemNameValue) + "'").Cast<ManagementBaseObject>()
                    .Select(drive => new DVDDrive { DeviceID = (string)drive["DeviceID"], Name = (string)drive["ElementName"], Connection = (string)drive["Connection"] ?? "" }).ToList();
            }
        }

        public void EjectDVD(string deviceID)
        {
            // An empty connection path leaves the drive with no medium.
            ConnectDVD(deviceID, "");
        }

        /// <summary>Connects the DVD drive to a host drive (D:) or to an ISO file on the host.</summary>
        public void ConnectDVD(string deviceID, string hostDriveOrIsoPath)
        {
            // The request goes to the host's management service, naming the machine, the drive's
            // device ID and the new connection. The method's return value is not checked.
            ManagementObject service = ManagementService();
            ManagementBaseObject inParameters = service.GetMethodParameters("ModifyVirtualSystemResources");
            inParameters["ComputerSystem"] = systemNameValue;
            inParameters["DeviceID"] = deviceID;
            inParameters["Connection"] = hostDriveOrIsoPath;
            service.InvokeMethod("ModifyVirtualSystemResources", inParameters, null);
        }

        // A reading the host leaves unset (null) gives the type's default.
        private static T Get<T>(ManagementBaseObject obj, string property)
        {
            // The cast unboxes, so T must match the stored type exactly. A value held as ushort,
            // for instance, must be read as ushort, or the cast throws InvalidCastException.
            object value = obj[property];
            return value == null ? default(T) : (T)value;
        }

        #region nested types

        // http://msdn.microsoft.com/en-us/library/cc136480
        public enum Statuses : ushort
        {
            Unknown = 0,
            /// <summary>
            /// These values double as RequestedState in ChangeState and are read back from
            /// EnabledState.
            /// </summary>
            Enabled = 2,
            Disabled = 3,
            // 4..32767 Reserved for future standardized states.
            Paused = 32768,
            Suspended = 32769,
            Starting = 32770,
            Snapshotting = 32771,
            Saving = 32773,
            Stopping = 32774,
            // 32775 Not Standardized - Proprietary
            Pausing = 32776,
            Resuming = 32777,
            // 32778..65535 Reserved for future standardized states.
        }

        /// <summary>
        /// Holds one virtual hard disk's data. The setters are internal, so code outside the
        /// assembly only reads what VirtualHardDisks fills in.
        /// </summary>
        public class VirtualHardDisk
        {
            public string Name { get; internal set; }
            public string Type { get; internal set; }
            public string ParentPath { get; internal set; }
            public ulong MaxInternalSize { get; internal set; }
            public string Path { get; internal set; }
            public ulong FileSize { get; internal set; }
            public ulong DriveFreeSpace { get; internal set; }
        }

        /// <summary>
        /// Holds one host disk's data, built by PhysicalDisks from the machine's disk entry and the
        /// matching host disk drive.
        /// </summary>
        public class PhysicalDisk
        {
            public string Name { get; internal set; }
            public uint ID { get; internal set; }
            public ulong Size { get; internal set; }
            public uint Partitions { get; internal set; }
            public string InterfaceType { get; internal set; }
            public string MediaType { get; internal set; }
            public string Model { get; internal set; }
            public string FirmwareRevision { get; internal set; }
        }

        /// <summary>
        /// Holds one DVD drive's data. DeviceID is the value that ConnectDVD and EjectDVD expect.
        /// </summary>
        public class DVDDrive
        {
            public string DeviceID { get; internal set; }
            public string Name { get; internal set; }
            public string Connection { get; internal set; }
        }

        #endregion
    }
}
