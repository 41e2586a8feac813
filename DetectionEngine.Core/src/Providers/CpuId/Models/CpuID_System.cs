namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// System maker and model read through the CPUID SDK.
    /// </summary>
    internal class CpuID_System : IVisitableCpuIDEntity
    {
        public string Manufacturer { get; set; }

        public string Product { get; set; }

        public string Version { get; set; }

        public string SerialNumber { get; set; }

        public string UUID { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
