/*
 * Copies southbridge and northbridge vendor, model and revision from the static
 * CpuIdProvider.Chipset data into read-only properties. All the work happens in the constructor,
 * and failures are logged rather than thrown. Callers therefore always get an object, though some
 * or all of its properties may be null.
 */
using DetectionEngine.Core.Providers.CpuId;
using log4net;

namespace DetectionEngine.Core.Chipset.RawInfo
{
    internal class ChipsetCpuIdInformation : IChipsetCpuIdInformation
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof (ChipsetCpuIdInformation));

        public ChipsetCpuIdInformation()
        {
            Log.Info("Loading chipset informtion from CPU-Z");
            try
            {
                // The assignments run in order, so an exception part way through keeps the values
                // already set and leaves the rest null. For example, a failure on the northbridge
                // keeps the southbridge values but leaves NorthbridgeModel null, which
                // ChipsetIdentifier turns into ChipsetFamily.Other.
                SouthbridgeVendor = CpuIdProvider.Chipset.Southbridge.Vendor;
                SouthbridgeModel = CpuIdProvider.Chipset.Southbridge.Model;
                SouthbridgeRevision = CpuIdProvider.Chipset.Southbridge.Revision;

                NorthbridgeVendor = CpuIdProvider.Chipset.Northbridge.Vendor;
                NorthbridgeModel = CpuIdProvider.Chipset.Northbridge.Model;
                NorthbridgeRevision = CpuIdProvider.Chipset.Northbridge.Revision;

                Log.DebugFormat("CPU-Z Chipset information: SouthbridgeVendor {0}. SouthbridgeModel = {1}, SouthbridgeRevision = {2}, " +
                                "NorthbridgeVendor {3}, NorthbridgeModel = {4}, NorthbridgeRevision = {5}",
                                SouthbridgeVendor, SouthbridgeModel, SouthbridgeRevision,
                                NorthbridgeVendor, NorthbridgeModel, NorthbridgeRevision);

                Log.Info("Chipset information loaded successfully from CPU-Z.");
            }
            catch (global::System.Exception exc)
            {
                // The exception is only recorded in the log, so construction still completes.
                Log.Error("Exception while loading chipset information from CPU-Z.", exc);
            }
        }

        /// <summary>
        /// The setters are private, so the values are fixed once the constructor finishes.
        /// </summary>
        public string SouthbridgeVendor { get; private set; }
        public string SouthbridgeModel { get; private set; }
        public string SouthbridgeRevision { get; private set; }

        public string NorthbridgeVendor { get; private set; }
        public string NorthbridgeModel { get; private set; }
        public string NorthbridgeRevision { get; private set; }
    }
}
