/*
 * Maps chipset data from the CpuIdProvider to a ChipsetFamily, and maps a ChipsetFamily to an
 * IntelGraphicsAbility. DetectedChipset calls the first with its northbridge information and
 * passes the result to the second. A missing or unrecognised northbridge model therefore ends up
 * as ChipsetFamily.Other and then IntelGraphicsAbility.None.
 */
using DetectionEngine.Core.Chipset.RawInfo;
using DetectionEngine.Core.Graphics;
using log4net;

namespace DetectionEngine.Core.Chipset
{
    internal class ChipsetIdentifier
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(ChipsetIdentifier));

        /// <summary>
        /// Picks the family with a case-sensitive substring search of the northbridge model. The
        /// checks run in the order written, the first hit wins, and a model that matches none of
        /// them keeps ChipsetFamily.Other.
        /// </summary>
        public static ChipsetFamily IdentifyNorthbridgeFamily(IChipsetCpuIdInformation cpuIdInfo)
        {
            Log.Debug("Identifying chipset northbridge family...");

            var northbridgeFamily = ChipsetFamily.Other;
            // A null input, a null model or an empty model returns Other without trying any match,
            // because Contains would throw on a null model.
            if (cpuIdInfo == null || cpuIdInfo.NorthbridgeModel == null || cpuIdInfo.NorthbridgeModel == string.Empty)
            {
                Log.Warn("Cpu-Z did not return a northbridge model. Chipset family detection cannot continue.");
                return northbridgeFamily;
            }
            
            // Example: a model "GM45 Express" misses "GM965", "PM965" and "PM45" but contains
            // "GM45", so it becomes ChipsetFamily.GM45.
            if (cpuIdInfo.NorthbridgeModel.Contains("GM965"))
            {
                northbridgeFamily = ChipsetFamily.GM965;
            }
            else if (cpuIdInfo.NorthbridgeModel.Contains("PM965"))
            {
                northbridgeFamily = ChipsetFamily.PM965;
            }
            else if (cpuIdInfo.NorthbridgeModel.Contains("PM45"))
            {
                northbridgeFamily = ChipsetFamily.PM45;
            }
            else if (cpuIdInfo.NorthbridgeModel.Contains("GM45"))
            {
                northbridgeFamily = ChipsetFamily.GM45;
            }
            else if (cpuIdInfo.NorthbridgeModel.Contains("G45"))
            {
                northbridgeFamily = ChipsetFamily.G45;
            }
            else if (cpuIdInfo.NorthbridgeModel.Contains("GMS965"))
            {
                northbridgeFamily = ChipsetFamily.GMS965;
            }
            else if (cpuIdInfo.NorthbridgeModel.Contains("GS45"))
            {
                northbridgeFamily = ChipsetFamily.GS45;
            }
            
            // Logs the enum member name, for example "Other" when nothing matched.
            Log.InfoFormat("Northbridge family successfully identifed as: {0}", global::System.Enum.GetName(typeof(ChipsetFamily), northbridgeFamily));
            return northbridgeFamily;
        }

        /// <summary>
        /// GM45 and GS45 map to the GM45 ability, and G45 maps to G45. Every other family, Other
        /// included, gives None.
        /// </summary>
        public static IntelGraphicsAbility IdentifyIntelGraphicsAbility(ChipsetFamily family)
        {
            switch (family)
            {
                case ChipsetFamily.GM45:
                case ChipsetFamily.GS45:
                    return IntelGraphicsAbility.GM45;
                case ChipsetFamily.G45:
                    return IntelGraphicsAbility.G45;
                default:
                    return IntelGraphicsAbility.None;
            }
        }
    }
}
