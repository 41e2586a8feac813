/*
 * End-to-end tests on one described desktop: a Core i7-2600K, a Radeon card, a WiMAX 6250 and a
 * Realtek wired adapter, two disks, Windows 7, and PCSystemType 1. They run the lordeNix program
 * through its entry point and check the XML profile it writes. They also run TextHardwareVisitor
 * over Hardware.Detect and check the text report. The XPath expressions, attribute spellings and
 * line formats asserted here fix both output formats.
 */
using System.IO;
using System.Xml;
using DetectionEngine.Core;
using lordeNix;
using Xunit;

namespace DetectionEngine.Tests
{
    public class ProgramTests
    {
        /// <summary>
        /// With PCSystemType 1, the tests expect a machine that is not mobile and has no battery,
        /// as the isMobile and hasBattery assertions show.
        /// </summary>
        private const string Desktop =
            "<Win32_Processor Name='Intel(R) Core(TM) i7-2600K CPU @ 3.40GHz' Manufacturer='GenuineIntel' Description='Intel64 Family 6' />" +
            "<Win32_VideoController Name='ATI Radeon HD 5770' PNPDeviceID='PCI\\VEN_1002&amp;DEV_68B8&amp;SUBSYS_00000000' AdapterRAM='1073741824' />" +
            "<Win32_NetworkAdapter Description='Intel(R) Centrino(R) Advanced-N + WiMAX 6250' Manufacturer='Intel Corporation' PNPDeviceID='PCI\\VEN_8086&amp;DEV_0087\\1' />" +
            "<Win32_NetworkAdapter Description='Realtek PCIe GBE Family Controller' Manufacturer='Realtek' PNPDeviceID='PCI\\VEN_10EC&amp;DEV_8168\\1' />" +
            "<Win32_DiskDrive Size='500107862016' /><Win32_DiskDrive Size='1000204886016' />" +
            "<Win32_OperatingSystem Caption='Microsoft Windows 7 Ultimate' BuildNumber='7601' Version='6.1.7601' />" +
            "<Win32_ComputerSystem PCSystemType='1' />";

        [Fact]
        public void ProgramWritesTheProfileOfTheMachine()
        {
            using (var machine = new Machine(Desktop))
            {
                var output = Path.Combine(machine.Folder, "out", "Hardware.xml");
                // Invokes Main by reflection with the output path as its only argument. The out
                // folder does not exist yet, so the program must create it for the later Load to
                // succeed.
                typeof(XmlHardwareVisitor).Assembly.EntryPoint.Invoke(null, new object[] { new[] { output } });

                var profile = new XmlDocument();
                profile.Load(output);
                var hardware = profile.SelectSingleNode("/profile/hardware");
                Assert.Equal("False", hardware.Attributes["isMobile"].Value);
                var cpu = hardware.SelectSingleNode("cpu");
                Assert.Equal("CoreI7", cpu.Attributes["family"].Value);
                Assert.Equal("5", cpu.Attributes["starRating"].Value);
                Assert.Equal("True", cpu.Attributes["secondGeneration"].Value);
                Assert.Equal("2600K", cpu.SelectSingleNode("model").InnerText);
                // 3.8 is the 2600K's catalogue turbo frequency, the same value CatalogueTests
                // reads through ITurboBoostEnabled.
                Assert.Equal("3.8", cpu.SelectSingleNode("maxTurboBoost").InnerText);
                Assert.Equal("Discrete", hardware.SelectSingleNode("graphics/@inUse").Value);
                Assert.Equal("ATI Radeon HD 5770", hardware.SelectSingleNode("graphics/@inUseDescription").Value);
                Assert.Equal("WiMax_6250", hardware.SelectSingleNode("wireless/adapter/@model").Value);
                Assert.Equal("300", hardware.SelectSingleNode("wireless/adapter/maxSpeed").InnerText);
                // Only the WiMAX adapter is listed; the Realtek wired controller is dropped.
                Assert.Single(hardware.SelectNodes("wireless/adapter"));
                // 500107862016 + 1000204886016 = 1500312748032 bytes, written in decimal GB as
                // 1500.312748032.
                Assert.Equal("1500.312748032", hardware.SelectSingleNode("storage/hdd").InnerText);
                // Nothing in this machine description supplies a memory size, and the profile is
                // expected to report 0.
                Assert.Equal("0", hardware.SelectSingleNode("storage/ram").InnerText);
                Assert.Equal("Microsoft Windows 7 Ultimate", hardware.SelectSingleNode("operatingSystem/name").InnerText);
                Assert.NotNull(hardware.SelectSingleNode("system/manufacturer"));
                Assert.NotNull(hardware.SelectSingleNode("bios/version"));
                Assert.Equal("False", hardware.SelectSingleNode("power/@hasBattery").Value);
            }
        }

        [Fact]
        public void TextVisitorDumpsEveryComponent()
        {
            using (new Machine(Desktop))
            {
                var visitor = new TextHardwareVisitor();
                Hardware.Detect().Accept(visitor);
                // Manufacturer "GenuineIntel" prints as Intel, followed by the full WMI processor
                // name.
                Assert.Contains("CPU: Intel Intel(R) Core(TM) i7-2600K CPU @ 3.40GHz, family CoreI7, model 2600K", visitor.ResultText);
                Assert.Contains("Hard disks: ", visitor.ResultText);
                Assert.Contains("Operating system: Microsoft Windows 7 Ultimate", visitor.ResultText);
                // 1073741824 bytes of AdapterRAM is expected to print as 1024 MB.
                Assert.Contains("  Adapter: ATI ATI Radeon HD 5770, 1024 MB, integrated False", visitor.ResultText);
                Assert.Contains("  Adapter: Intel(R) Centrino(R) Advanced-N + WiMAX 6250, model Intel® Centrino Advanced-N WiMax 6250", visitor.ResultText);
                Assert.Contains("System: ", visitor.ResultText);
                Assert.Contains("battery False", visitor.ResultText);
            }
        }
    }
}
