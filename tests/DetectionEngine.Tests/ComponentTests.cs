using System.Collections.Generic;
using System.Linq;
using DetectionEngine.Core.Chipset;
using DetectionEngine.Core.Chipset.RawInfo;
using DetectionEngine.Core.Cpu;
using DetectionEngine.Core.Cpu.RawInfo;
using DetectionEngine.Core.Graphics;
using DetectionEngine.Core.Graphics.RawInfo;
using DetectionEngine.Core.HardDisk;
using DetectionEngine.Core.Memory;
using DetectionEngine.Core.Memory.RawInfo;
using DetectionEngine.Core.OperatingSystem;
using DetectionEngine.Core.Providers.CpuId;
using DetectionEngine.Core.Wireless;
using Infrastructure.Cpus;
using Xunit;

namespace DetectionEngine.Tests
{
    public class ComponentTests
    {
        private class CpuWmi : ICpuWmiInformation
        {
            public string Description { get; set; }
            public string Manufacturer { get; set; }
            public string Specification { get; set; }
        }

        /// <summary>
        /// Reports no CPUID data (null names and a process of -1), so DetectedCpu has to work from
        /// the WMI values alone.
        /// </summary>
        private class NoCpuId : ICpuIdInformation
        {
            public string Name { get { return null; } }
            public string CodeName { get { return null; } }
            public double ManufacturingProcess { get { return -1; } }
        }

        /// <summary>
        /// Only NorthbridgeModel is set by the chipset tests; every other property stays null.
        /// </summary>
        private class Northbridge : IChipsetCpuIdInformation
        {
            public string SouthbridgeVendor { get; set; }
            public string SouthbridgeModel { get; set; }
            public string SouthbridgeRevision { get; set; }
            public string NorthbridgeVendor { get; set; }
            public string NorthbridgeModel { get; set; }
            public string NorthbridgeRevision { get; set; }
        }

        private class GraphicsWmi : IGraphicsWmiInformation
        {
            public IEnumerable<WmiGraphicsCard> Adapters { get; set; }
        }

        /// <summary>
        /// A fixed 4096, which DiskAndMemoryTotals expects to come back unchanged as the memory
        /// total.
        /// </summary>
        private class MemoryCpuId : IMemoryCpuIdInformation
        {
            public long TotalCapacity { get { return 4096; } }
        }

        [Fact]
        public void CpuIsIdentifiedFromTheWmiProcessorName()
        {
            // The description has runs of spaces and gives the model as "M 520". The expected
            // "520M" shows that detection reads past the extra spacing and places the M letter
            // after the number.
            var cpu = new DetectedCpu(new NoCpuId(), new CpuWmi { Description = "Intel(R) Core(TM) i5 CPU       M 520  @ 2.40GHz", Manufacturer = "GenuineIntel" });
            Assert.Equal(CpuManufacturer.Intel, cpu.Manufacturer);
            Assert.Equal(Brand.CoreI5, cpu.Family.Brand);
            Assert.Equal("520M", cpu.Model.Name);
            Assert.True(cpu.IsMobile);
            Assert.Equal(4, cpu.Model.StarRating);
            // Without a description, Family is null rather than a fallback value.
            Assert.Null(new DetectedCpu(new NoCpuId(), new CpuWmi { Manufacturer = "GenuineIntel" }).Family);
        }

        [Fact]
        public void CoreI7WithAnXModelIsCorrectedToCoreI7Extreme()
        {
            // The name says i7, but the X in "X 980" is expected to turn the brand into
            // CoreI7Extreme and the model into "980X".
            var cpu = new DetectedCpu(new NoCpuId(), new CpuWmi { Description = "Intel(R) Core(TM) i7 CPU X 980  @ 3.33GHz", Manufacturer = "GenuineIntel" });
            Assert.Equal(Brand.CoreI7Extreme, cpu.Family.Brand);
            Assert.Equal("980X", cpu.Model.Name);
        }

        [Fact]
        public void ChipsetFamilyComesFromTheNorthbridgeModel()
        {
            // "GM45/GM47" maps to the GM45 family, and GS45 gives the GM45 graphics ability. A
            // chipset with no northbridge model falls back to Other.
            Assert.Equal(ChipsetFamily.GM45, new DetectedChipset(new Northbridge { NorthbridgeModel = "GM45/GM47" }).NorthbridgeFamily);
            Assert.Equal(IntelGraphicsAbility.GM45, new DetectedChipset(new Northbridge { NorthbridgeModel = "GS45" }).GraphicsAbility);
            Assert.Equal(ChipsetFamily.Other, new DetectedChipset(new Northbridge()).NorthbridgeFamily);
        }

        [Fact]
        public void CpuIdSdkRefusalLeavesTheBlankProvider()
        {
            Assert.Equal(0, CpuIdProvider.Processor.NumberOfProcessors);
            Assert.Null(CpuIdProvider.Chipset.Northbridge);
            Assert.Equal(ChipsetFamily.Other, new DetectedChipset().NorthbridgeFamily);
        }

        [Fact]
        public void IntelAbilityAndThirdPartyCardsFromTheSignedList()
        {
            // An operating system record is supplied because GetGraphicsCards also receives a
            // DetectedOperatingSystem.
            using (new Machine("<Win32_OperatingSystem Caption='Windows 7' />"))
            {
                // The result is indexed in the same order as these inputs. Vendor 8086 with device
                // 0116 gets HD3000 whether or not a name is given, and vendor 10DE is NVidia. The
                // unknown 5333 device keeps its WMI name, or null when it has none.
                var cards = GraphicsIdentifier.GetGraphicsCards(new GraphicsWmi
                {
                    Adapters = new[]
                    {
                        new WmiGraphicsCard("Intel(R) HD Graphics Family", null, @"PCI\VEN_8086&DEV_0116&SUBSYS_1", 0),
                        new WmiGraphicsCard("NVIDIA GeForce GT 540M", null, @"PCI\VEN_10DE&DEV_0DF4&SUBSYS_1", 1073741824),
                        new WmiGraphicsCard("Unknown Card", null, @"PCI\VEN_5333&DEV_8D04", 0),
                        new WmiGraphicsCard(null, null, @"PCI\VEN_8086&DEV_0116&SUBSYS_1", 0),
                        new WmiGraphicsCard(null, null, @"PCI\VEN_5333&DEV_8D04", 0)
                    }
                }, new DetectedOperatingSystem());
                Assert.Equal(IntelGraphicsAbility.HD3000, cards[0].IntelGraphicsAbility);
                Assert.Equal(GraphicsManufacturer.NVidia, cards[1].Manufacturer);
                Assert.Equal("NVIDIA GeForce GT 540M", cards[1].DisplayName);
                Assert.False(cards[1].IsIntegrated);
                Assert.Equal("Unknown Card", cards[2].DisplayName);
                Assert.Equal(IntelGraphicsAbility.HD3000, cards[3].IntelGraphicsAbility);
                Assert.Null(cards[4].DisplayName);
            }
        }

        /// <summary>
        /// WMI descriptions for a WiMAX/WiFi 5150, a WiFi 5100, a gigabit controller, and a RAS
        /// adapter with no PNPDeviceID. &amp;amp; is the XML escape for &amp; inside the attribute.
        /// </summary>
        private const string Adapters =
            "<Win32_NetworkAdapter Description='Intel(R) WiMAX/WiFi Link 5150' PNPDeviceID='PCI\\VEN_8086&amp;DEV_423C\\1' />" +
            "<Win32_NetworkAdapter Description='Intel(R) WiFi Link 5100 AGN' PNPDeviceID='PCI\\VEN_8086&amp;DEV_4232\\1' />" +
            "<Win32_NetworkAdapter Description='Intel(R) 82567LM Gigabit Network Connection' PNPDeviceID='PCI\\VEN_8086&amp;DEV_10F5\\1' />" +
            "<Win32_NetworkAdapter Description='RAS Async Adapter' />";

        [Fact]
        public void WirelessAdaptersAreFoundByNameWithoutDriverData()
        {
            using (new Machine(Adapters))
            {
                var adapters = WirelessIdentifier.GetWirelessAdapters();
                // Only the two wireless descriptions match catalogue models, in input order; the
                // gigabit controller and the RAS adapter are dropped.
                Assert.Equal(new[] { "WiMax_5150", "WiFiLink_5100" }, adapters.Select(a => a.Model.GetType().Name));
                Assert.Equal("Intel", ((DetectedWirelessAdapter)adapters[0]).Manufacturer);
                // With no NDIS or registry data, WiMAX capability is unknown and comes back null,
                // not false.
                Assert.Null(adapters[0].IsWiMaxCapable);
            }
        }

        [Fact]
        public void WirelessAdaptersAreFoundThroughTheRegistryAndNdis()
        {
            const string cards = @"SOFTWARE\Microsoft\Windows NT\CurrentVersion\NetworkCards\";
            const string classes = @"SYSTEM\CurrentControlSet\Control\Class\{4D36E972-E325-11CE-BFC1-08002BE10318}\";
            // The NDIS answers map service GUIDs to values: AAAA gives 12, BBBB gives 14, CCCC
            // gives an empty value, and DDDD has no line at all.
            using (var machine = new Machine(Adapters, "{AAAA}=12\n{BBBB}=14\n{CCCC}=\n"))
            {
                foreach (var card in new[] { "AAAA:VEN_8086&DEV_423C", "BBBB:VEN_8086&DEV_10F5", "CCCC:VEN_8086&DEV_4232", "DDDD:VEN_8086&DEV_4232" })
                {
                    // card[0] is the card's first letter, for example 'A'. Each card gets its own
                    // key under NetworkCards and under the network adapter class key, and the two
                    // keys are tied together by the same GUID in ServiceName and NetCfgInstanceId.
                    var guid = "{" + card.Split(':')[0] + "}";
                    machine.SetRegistry(cards + card[0], "Description", card);
                    machine.SetRegistry(cards + card[0], "ServiceName", guid);
                    machine.SetRegistry(classes + card[0], "NetCfgInstanceId", guid);
                    machine.SetRegistry(classes + card[0], "ComponentId", @"PCI\" + card.Split(':')[1]);
                }

                var adapters = WirelessIdentifier.GetWirelessAdapters();
                // Only one adapter is expected: the 423C device whose NDIS answer is 12. This
                // holds even though the 4232 device, with an empty answer or none, is found by
                // name when there is no registry data.
                Assert.Single(adapters);
                Assert.Equal("WiMax_5150", adapters[0].Model.GetType().Name);
                // On this path capability is known and true, unlike the name-only path, which
                // leaves it null.
                Assert.True(adapters[0].IsWiMaxCapable);
            }
        }

        [Fact]
        public void WirelessDisplayIsFoundInTheUninstallKey()
        {
            const string uninstall = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\";
            using (var machine = new Machine(""))
            {
                // An uninstall entry named "Intel(R) WiDi Tray" is not enough. Detection only
                // turns true once an entry's DisplayName is "Intel(R) Wireless Display".
                machine.SetRegistry(uninstall + "WidiTray", "DisplayName", "Intel(R) WiDi Tray");
                Assert.False(WirelessDisplayIdentifier.IsWirelessDisplayInstalled());
                machine.SetRegistry(uninstall + "{0D3C9F2E}", "DisplayName", "Intel(R) Wireless Display");
                Assert.True(WirelessDisplayIdentifier.IsWirelessDisplayInstalled());
            }
        }

        [Fact]
        public void OperatingSystemComesFromWmi()
        {
            // Caption, BuildNumber and Version are expected to come through as unchanged strings.
            using (new Machine("<Win32_OperatingSystem Caption='Microsoft Windows XP Professional' BuildNumber='2600' Version='5.1.2600' />"))
            {
                var os = new DetectedOperatingSystem();
                Assert.Equal("Microsoft Windows XP Professional", os.Name);
                Assert.Equal("2600", os.BuildNumber);
                Assert.Equal("5.1.2600", os.Version);
            }
            // With no Win32_OperatingSystem instance, the name is null rather than an exception.
            using (new Machine(""))
            {
                Assert.Null(new DetectedOperatingSystem().Name);
            }
        }

        [Fact]
        public void DiskAndMemoryTotals()
        {
            // The third drive has no Size and adds nothing. Two drives of 250059350016 bytes give
            // 500118700032 bytes: 500.118700032 in decimal GB (10^9), and 500118700032 /
            // 1073741824 ≈ 465.77 in binary GB.
            using (new Machine("<Win32_DiskDrive Size='250059350016' /><Win32_DiskDrive Size='250059350016' /><Win32_DiskDrive />"))
            {
                var disks = new DetectedHardDisks();
                Assert.Equal(500.118700032, disks.TotalManufacturerCapacityInGigaBytes, 9);
                Assert.Equal(465.77, disks.TotalCapacityInGigaBytes, 2);
            }
            Assert.Equal(4096, new DetectedMemory(new MemoryCpuId()).TotalCapacity);
        }
    }
}
