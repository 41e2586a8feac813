namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// One core of a processor read through the CPUID SDK.
    /// </summary>
    internal class CpuID_ProcessorCore : IVisitableCpuIDEntity
    {
        public float ClockFrequency { get; set; }

        public float ClockMultiplier { get; set; }

        public float Temperature { get; set; }

        public int NumberOfThreads { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
