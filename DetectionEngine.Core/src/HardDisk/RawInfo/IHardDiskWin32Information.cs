/*
 * Exposes one disk total in bytes with kilobyte, megabyte and gigabyte views, plus a separate
 * manufacturer capacity in those three units.
 */
namespace DetectionEngine.Core.HardDisk.RawInfo
{
    internal interface IHardDiskWin32Information
    {
        #region Properties

        long TotalCapacityInBytes { get; }

        double TotalCapacityInKiloBytes { get; }

        double TotalCapacityInMegaBytes { get; }

        double TotalCapacityInGigaBytes { get; }

        /// <summary>
        /// The manufacturer figure has no byte-level property, only these scaled units.
        /// </summary>
        double TotalManufacturerCapacityInKiloBytes { get; }

        double TotalManufacturerCapacityInMegaBytes { get; }

        double TotalManufacturerCapacityInGigaBytes { get; }

        #endregion
    }
}
