using System.Linq;
using System.Runtime.InteropServices;
using Xunit;

namespace HVVMSwitch.Tests
{
    public class VirtualMachineTests : StandInHost
    {
        private VirtualMachine Machine(string name)
        {
            return new HVServer("localhost", "", "").VirtualMachines.Single(vm => vm.Name == name);
        }

        [Fact]
        public void ListsTheGuestMachinesWithTheirStates()
        {
            var machines = new HVServer("localhost", "", "").VirtualMachines;

            Assert.Equal(new[] { "WebServer", "TestClient", "Database" }, machines.Select(vm => vm.Name));
            Assert.Equal(new[] { "Enabled", "Disabled", "Suspended" }, machines.Select(vm => vm.Status.ToString()));
            Assert.Equal("6A2C4E7B-1F3D-4B8A-9C21-0D5E7F8A9B10", machines[0].SystemName);
        }

        [Fact]
        public void TurnOnAndTurnOffChangeTheState()
        {
            Machine("TestClient").TurnOn();
            Assert.Equal(VirtualMachine.Statuses.Enabled, Machine("TestClient").Status);

            Machine("WebServer").TurnOff();
            Assert.Equal(VirtualMachine.Statuses.Disabled, Machine("WebServer").Status);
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
        public void AnUnknownHostCannotBeReached()
        {
            Assert.Throws<COMException>(() => new HVServer("hv99", "", "").VirtualMachines);
        }
    }
}
