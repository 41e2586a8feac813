using DetectionEngine.Core.Providers.CpuId;

namespace DetectionEngine.Core.Memory.RawInfo
{
    /// <summary>
    /// Memory size from the CPUID SDK, in the unit the SDK reports.
    /// </summary>
    internal class MemoryCpuIdInformation : IMemoryCpuIdInformation
    {
        public long TotalCapacity
        {
            get { return CpuIdProvider.Memory.Size; }
        }
    }
}
