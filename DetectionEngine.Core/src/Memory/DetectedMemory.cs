/*
 * Reports the memory size by passing the CPUID SDK value through; the public constructor uses the
 * SDK-backed source, while the internal one accepts any other source.
 */
using DetectionEngine.Core.Memory.RawInfo;

namespace DetectionEngine.Core.Memory
{
    public class DetectedMemory : IMemory
    {
        private readonly IMemoryCpuIdInformation _cpuIdInfo;

        public DetectedMemory() : this(new MemoryCpuIdInformation()) { }

        internal DetectedMemory(IMemoryCpuIdInformation cpuIdInfo)
        {
            _cpuIdInfo = cpuIdInfo;
        }

        public long TotalCapacity
        {
            get { return _cpuIdInfo.TotalCapacity; }
        }

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
