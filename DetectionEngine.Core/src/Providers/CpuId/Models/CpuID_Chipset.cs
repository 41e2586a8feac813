namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// Northbridge and southbridge read through the CPUID SDK.
    /// </summary>
    internal class CpuID_Chipset : IVisitableCpuIDEntity
    {
        public CpuID_Northbridge Northbridge { get; set; }

        public CpuID_Southbridge Southbridge { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
