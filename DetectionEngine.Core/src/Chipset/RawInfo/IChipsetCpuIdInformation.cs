/*
 * Read-only vendor, model and revision strings for both the southbridge and the northbridge,
 * visible only inside this assembly.
 */
namespace DetectionEngine.Core.Chipset.RawInfo
{
    internal interface IChipsetCpuIdInformation
    {
        string SouthbridgeVendor { get; }

        string SouthbridgeModel { get; }

        string SouthbridgeRevision { get; }

        string NorthbridgeVendor { get; }

        string NorthbridgeModel { get; }

        string NorthbridgeRevision { get; }
    }
}
