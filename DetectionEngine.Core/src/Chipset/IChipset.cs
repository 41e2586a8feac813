/*
 * Exposes the northbridge family and model string of a detected chipset, which visitors reach
 * through Accept.
 */
using DetectionEngine.Core.Chipset.RawInfo;

namespace DetectionEngine.Core.Chipset
{
    public interface IChipset : IVisitable
    {
        ChipsetFamily NorthbridgeFamily { get; }

        string NorthbridgeModel { get; }
    }
}
