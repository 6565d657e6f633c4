using Xunit;

namespace InTheHand.Tests
{
    public class DeviceTests : DeviceTest
    {
        [Fact]
        public void Name_description_and_ID_come_from_the_device()
        {
            Device device = new Device();
            Assert.Equal("Pocket_PC", device.Name);
            Assert.Equal("iPAQ h5500", device.Description);
            // Preset ID 1A2B3C4D 5E6F 7081 92A3 ... read as little-endian words, then the platform ID bytes.
            Assert.Equal("4D3C2B1A-6F5E-8170-A392-0123456789ABCDEF", device.ID);
        }
    }
}
