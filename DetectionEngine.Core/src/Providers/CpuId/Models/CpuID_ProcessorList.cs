/*
 * Collects the processors with their count and the shared bus frequency; NumberOfProcessors is set
 * separately and is not derived from the Processors list.
 */
namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// The processors read through the CPUID SDK.
    /// </summary>
    internal class CpuID_ProcessorList : IVisitableCpuIDEntity
    {
        public int NumberOfProcessors { get; set; }

        public float BusFrequency { get; set; }

        public global::System.Collections.Generic.List<CpuID_Processor> Processors { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
