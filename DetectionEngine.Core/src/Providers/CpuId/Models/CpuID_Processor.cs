/*
 * Holds one processor's identity, core and thread counts, package details and frequencies, plus
 * its per-core entries in Cores; Accept calls the visitor's overload for this type.
 */
namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// One processor read through the CPUID SDK.
    /// </summary>
    internal class CpuID_Processor : IVisitableCpuIDEntity
    {
        public uint ProcessorId { get; set; }

        public int NumberOfCores { get; set; }

        public int TotalNumberOfThreads { get; set; }

        public string Name { get; set; }

        public string CodeName { get; set; }

        public string Specification { get; set; }

        public string Package { get; set; }

        public string Stepping { get; set; }

        public float ManufacturingProcess { get; set; }

        public float RatedBusFrequency { get; set; }

        public int MaxCacheLevel { get; set; }

        /// <summary>
        /// Cores is a settable list that stays null until assigned, and Accept itself does not
        /// visit the cores.
        /// </summary>
        public global::System.Collections.Generic.List<CpuID_ProcessorCore> Cores { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
