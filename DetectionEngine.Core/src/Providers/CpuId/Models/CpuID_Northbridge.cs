/*
 * Holds the northbridge's vendor, revision and model as settable strings; Accept passes the object
 * to the visitor's Visit overload for this type.
 */
namespace DetectionEngine.Core.Providers.CpuId.Models
{
    /// <summary>
    /// Northbridge read through the CPUID SDK.
    /// </summary>
    internal class CpuID_Northbridge : IVisitableCpuIDEntity
    {
        public string Vendor { get; set; }

        public string Revision { get; set; }

        public string Model { get; set; }

        public void Accept(ICpuIDEntityVisitor entityVisitor)
        {
            entityVisitor.Visit(this);
        }
    }
}
