/*
 * Keeps a host name and credentials, and each read of VirtualMachines connects to that host's
 * root\virtualization WMI namespace. It then lists the Msvm_ComputerSystem names other than the
 * host's own, each wrapped in a VirtualMachine that refers back to this server. Nothing is cached,
 * so every read connects and queries again.
 */
using System;
using System.Collections.Generic;
using System.Management;

namespace HVVMSwitch
{
		public class HVServer
		{
		        // Fields
				private string hostNameValue;
				private string userValue;
				private string passwordValue;
		
				// Constructor
				internal HVServer(string hostName, string user, string password)
				{
						hostNameValue = hostName;
						userValue = user;
						passwordValue = password;

                }
		
		        // Public readonly members
				public string HostName { get { return hostNameValue; } }
				public string User { get { return userValue; } }
				public string Password { get { return passwordValue; } }
		
				public List<VirtualMachine> VirtualMachines
				{
						get
						{
                            ConnectionOptions objConnection = new ConnectionOptions();
                            objConnection.Username=userValue;
                            objConnection.Password=passwordValue;

								ManagementScope scope = new ManagementScope("\\\\" + hostNameValue + "\\root\\virtualization", objConnection);
                                scope.Connect();

								// Backslashes and single quotes are escaped so the name stays
								// inside the quoted WQL literal, e.g. O'Host becomes O\'Host; a
								// null host name becomes an empty string.
								string escapedHostName = (hostNameValue ?? "").Replace("\\", "\\\\").Replace("'", "\\'");
								ObjectQuery query = new ObjectQuery("SELECT Name FROM Msvm_ComputerSystem WHERE Name != '" + escapedHostName + "'");

								List<VirtualMachine> virtualMachines = null;

								using (ManagementObjectSearcher objSearch = new ManagementObjectSearcher(scope, query))
								using (ManagementObjectCollection objCollection = objSearch.Get())
								{
										foreach (ManagementObject obj in objCollection)
										{
												// The list is created only on the first row, so a
												// query with no rows returns null, not an empty
												// list.
												if (virtualMachines == null) virtualMachines = new List<VirtualMachine>();

												virtualMachines.Add(new VirtualMachine(this, obj["Name"].ToString()));
										}
								}

								return virtualMachines;
						}
				}
		
		}
}
