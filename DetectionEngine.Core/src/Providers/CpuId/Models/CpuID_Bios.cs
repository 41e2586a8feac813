namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// BIOS details read through the CPUID SDK.
    /// </summary>
    internal class CpuID_Bios : IVisitableCpuIDEntity
    {
        public string Date { get; set; }

        public string Vendor { get; set; }

        public string Version { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
