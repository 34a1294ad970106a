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

        public bool TurnOn()
        {
            ChangeState(true);

            return false;
        }

        public void TurnOff()
        {
            ChangeState(false);
        }

        private static string EscapeWql(string value)
        {
            if (value == null)
                return value;
            return value.Replace("\\", "\\\\").Replace("'", "\\'");
        }

        private void ChangeState(bool enable)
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
                    if (enable)
                        inParameters["RequestedState"] = 2;
                    else
                        inParameters["RequestedState"] = 3;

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

            ObjectQuery vmQuery = new ObjectQuery("SELECT ElementName, EnabledState FROM Msvm_ComputerSystem WHERE Name = '" + EscapeWql(systemNameValue) + "'");
            using (ManagementObjectSearcher searcher = new ManagementObjectSearcher(scope, vmQuery))
            {
                using (ManagementObjectCollection virtualMachines = searcher.Get())
                foreach (ManagementBaseObject vm in virtualMachines)
                {
                    nameValue = vm["ElementName"].ToString();
                    statusValue = (Statuses)vm["EnabledState"];
                }
            }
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
