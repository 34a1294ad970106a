using System;
using System.Management;
using System.Linq;

namespace HVVMSwitch
{
    public class VirtualMachine
    {
        private HVServer serverValue = null;
        private string nameValue = String.Empty;
        private string systemNameValue = String.Empty;
        private Statuses statusValue = Statuses.Unknown;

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

        public bool TurnOn()
        {
            ChangeState(Statuses.Enabled);

            return false;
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

        private static string EscapeWql(string value)
        {
            if (value == null)
                return value;
            return value.Replace("\\", "\\\\").Replace("'", "\\'");
        }

        private void ChangeState(Statuses state)
        {
            ConnectionOptions connection = new ConnectionOptions();
            connection.Username = Server.User;
            connection.Password = Server.Password;

            ManagementScope scope = new ManagementScope("\\\\" + Server.HostName + "\\root\\virtualization", connection);
            scope.Connect();

            ObjectQuery query = new ObjectQuery("SELECT * FROM Msvm_ComputerSystem WHERE ElementName = '" + EscapeWql(nameValue) + "'");
            using (ManagementObjectSearcher searcher = new ManagementObjectSearcher(scope, query))
            {
                using (ManagementObjectCollection virtualMachines = searcher.Get())
                using (ManagementObject virtualMachine = (virtualMachines as System.Collections.IEnumerable).Cast<ManagementObject>().ElementAtOrDefault(0))
                using (ManagementBaseObject inParameters = virtualMachine.GetMethodParameters("RequestStateChange"))
                {
                    inParameters["RequestedState"] = (ushort)state;

                    virtualMachine.InvokeMethod("RequestStateChange", inParameters, null);
                }
            }
        }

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
                using (ManagementObject virtualMachine = (virtualMachines as System.Collections.IEnumerable).Cast<ManagementObject>().ElementAtOrDefault(0))
                using (ManagementBaseObject inParameters = virtualMachine.GetMethodParameters("InitiateShutdown"))
                {
                    inParameters["Force"] = force;
                    inParameters["Reason"] = "Shutdown by HVVMSwitch";

                    virtualMachine.InvokeMethod("InitiateShutdown", inParameters, null);
                }
            }
        }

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
                    statusValue = (Statuses)vm["EnabledState"];
                    InstallDate = vm["InstallDate"] == null ? DateTime.MinValue : ManagementDateTimeConverter.ToDateTime((string)vm["InstallDate"]);
                    OnTimeInMilliseconds = Get<ulong>(vm, "OnTimeInMilliseconds");
                    ProcessID = Get<uint>(vm, "ProcessID");
                    NumberOfNumaNodes = Get<ushort>(vm, "NumberOfNumaNodes");
                }
            }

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
                IPv4Addresses = Get<string[]>(summary, "NetworkAddressIPv4");
                IPv6Addresses = Get<string[]>(summary, "NetworkAddressIPv6");
            }
        }

        // A reading the host leaves unset (null) gives the type's default.
        private static T Get<T>(ManagementBaseObject obj, string property)
        {
            object value = obj[property];
            return value == null ? default(T) : (T)value;
        }

        #region nested types

        // http://msdn.microsoft.com/en-us/library/cc136480
        public enum Statuses : ushort
        {
            Unknown = 0,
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

        #endregion
    }
}
