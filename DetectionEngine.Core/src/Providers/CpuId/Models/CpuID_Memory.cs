namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// Memory read through the CPUID SDK; Size is as the SDK reports it.
    /// </summary>
    internal class CpuID_Memory : IVisitableCpuIDEntity
    {
        public int Type { get; set; }

        public int Size { get; set; }

        public float ClockFrequency { get; set; }

        public int NumberOfChannels { get; set; }

        public float CASLatency { get; set; }

        public int RAStoCASDelay { get; set; }

        public int RASPrecharge { get; set; }

        public int TRAS { get; set; }

        public int TRC { get; set; }

        public int CommandRate { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
