using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using Xunit;

namespace HVVMSwitch.Tests
{
    public class VirtualMachineTests : StandInHost
    {
        /// <summary>
        /// Builds a new server and queries again on each call, so the state read back is what the
        /// file holds after the previous call.
        /// </summary>
        private VirtualMachine Machine(string name)
        {
            return new HVServer("localhost", "", "").VirtualMachines.Single(vm => vm.Name == name);
        }

        [Fact]
        public void ListsTheGuestMachinesWithTheirStates()
        {
            var machines = new HVServer("localhost", "", "").VirtualMachines;

            // The order follows the order of the elements in the file, because Query walks them in
            // document order.
            Assert.Equal(new[] { "WebServer", "TestClient", "Database" }, machines.Select(vm => vm.Name));
            Assert.Equal(new[] { "Enabled", "Disabled", "Suspended" }, machines.Select(vm => vm.Status.ToString()));
            Assert.Equal("6A2C4E7B-1F3D-4B8A-9C21-0D5E7F8A9B10", machines[0].SystemName);
        }

        [Fact]
        public void TurnOnAndTurnOffChangeTheState()
        {
            Assert.True(Machine("TestClient").TurnOn());
            Assert.Equal(VirtualMachine.Statuses.Enabled, Machine("TestClient").Status);

            Machine("WebServer").TurnOff();
            Assert.Equal(VirtualMachine.Statuses.Disabled, Machine("WebServer").Status);
        }

        [Fact]
        public void AStateChangeReachesOnlyTheMachineItIsMadeOn()
        {
            string file = Path.Combine(Folder, "localhost.xml");
            // Gives the second machine the first one's display name, so the check below proves
            // that TurnOn acts on the queried instance, found by position, and not on a name
            // lookup.
            File.WriteAllText(file, File.ReadAllText(file).Replace("ElementName=\"TestClient\"", "ElementName=\"WebServer\""));

            new HVServer("localhost", "", "").VirtualMachines[1].TurnOn();

            Assert.Equal("2", (string)Instance("Msvm_ComputerSystem", "Name", "B3D1F0A2-7C4E-4E19-8A6B-2F9C3D4E5A61").Attribute("EnabledState"));
        }

        [Fact]
        public void PauseAndSuspendReachTheHost()
        {
            Machine("WebServer").Pause();
            Assert.Equal(VirtualMachine.Statuses.Paused, Machine("WebServer").Status);

            Machine("WebServer").Suspend();
            Assert.Equal(VirtualMachine.Statuses.Suspended, Machine("WebServer").Status);
        }

        [Fact]
        public void ShutdownTurnsTheMachineOffWithTheForceFlag()
        {
            Machine("WebServer").Shutdown(true);

            Assert.Equal(VirtualMachine.Statuses.Disabled, Machine("WebServer").Status);
            Assert.Equal("true", (string)Instance("Msvm_ShutdownComponent", "SystemName", "6A2C4E7B-1F3D-4B8A-9C21-0D5E7F8A9B10").Attribute("Force"));
        }

        [Fact]
        public void DetailsComeFromTheHost()
        {
            VirtualMachine vm = Machine("WebServer");

            // The fixed disk has no parent, so its ParentPath is empty, which leaves two adjacent
            // separators.
            Assert.Equal(new[] { "WebServer.vhd|Differencing|c:\\vhd\\base2008r2.vhd|42949672960|8589934592|107374182400", "WebData.vhd|Fixed||10737418240|10737418240|107374182400" },
                vm.VirtualHardDisks.Select(d => string.Join("|", d.Name, d.Type, d.ParentPath, d.MaxInternalSize, d.FileSize, d.DriveFreeSpace)));
            Assert.Equal("Hard Drive|1|500105249280|1|SCSI|ST3500418AS|CC38", vm.PhysicalDisks.Select(d => string.Join("|", d.Name, d.ID, d.Size, d.Partitions, d.InterfaceType, d.Model, d.FirmwareRevision)).Single());
            Assert.Equal(new[] { (ushort)8, (ushort)10, (ushort)35, (ushort)60, (ushort)42, (ushort)12 }, vm.ProcessorLoadHistory);
            Assert.Equal(new System.Drawing.Size(40, 30), vm.GetThumbnailImage(40, 30).Size);
        }

        [Fact]
        public void EjectAndConnectChangeTheDVDConnection()
        {
            VirtualMachine vm = Machine("WebServer");
            string drive = vm.DVDDrives.Single().DeviceID;
            Assert.Equal("c:\\iso\\tools.iso", vm.DVDDrives.Single().Connection);

            vm.EjectDVD(drive);
            // Reading a missing attribute as a string would give null, so this also checks that
            // ejecting keeps Connection as an empty string.
            Assert.Equal("", (string)Instance("Msvm_DVDDrive", "DeviceID", drive).Attribute("Connection"));
            vm.ConnectDVD(drive, "D:");
            Assert.Equal("D:", Machine("WebServer").DVDDrives.Single().Connection);
        }

        [Fact]
        public void AnUnknownHostCannotBeReached()
        {
            // No hv99.xml exists in the test folder, so Open throws the RPC-unavailable
            // COMException when the property's query runs inside Throws.
            Assert.Throws<COMException>(() => new HVServer("hv99", "", "").VirtualMachines);
        }
    }
}
