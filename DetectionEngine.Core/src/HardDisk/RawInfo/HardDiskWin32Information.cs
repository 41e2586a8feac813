/*
 * Sums the Size of every disk drive WMI reports, once at construction, and derives each capacity
 * from that byte total by dividing one to three times by either 1024 or 1000.
 */
using DetectionEngine.Core.Providers.Wmi;

namespace DetectionEngine.Core.HardDisk.RawInfo
{
    /// <summary>
    /// The total size of the machine's disk drives from WMI (Win32_DiskDrive.Size, in bytes).
    /// "Raw" units are powers of 1024; the manufacturer's are powers of 1000.
    /// </summary>
    internal class HardDiskWin32Information : IHardDiskWin32Information
    {
        public HardDiskWin32Information()
        {
            foreach (WmiQueryResult result in WmiQuery.Execute("select Size from Win32_DiskDrive"))
            {
                var size = result["Size"];
                // Drives that report no size are skipped rather than counted as zero; with no
                // drives at all the total stays 0.
                if (size != null)
                {
                    TotalCapacityInBytes += global::System.Convert.ToInt64(size);
                }
            }
        }

        public long TotalCapacityInBytes { get; private set; }

        public double TotalCapacityInKiloBytes { get { return TotalCapacityInBytes / 1024.0; } }

        public double TotalCapacityInMegaBytes { get { return TotalCapacityInKiloBytes / 1024.0; } }

        /// <summary>
        /// Example: 500,107,862,016 bytes gives about 465.76 here and 500.11 in the manufacturer's
        /// gigabytes.
        /// </summary>
        public double TotalCapacityInGigaBytes { get { return TotalCapacityInMegaBytes / 1024.0; } }

        public double TotalManufacturerCapacityInKiloBytes { get { return TotalCapacityInBytes / 1000.0; } }

        public double TotalManufacturerCapacityInMegaBytes { get { return TotalManufacturerCapacityInKiloBytes / 1000.0; } }

        public double TotalManufacturerCapacityInGigaBytes { get { return TotalManufacturerCapacityInMegaBytes / 1000.0; } }
    }
}
