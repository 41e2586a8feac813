/*
 * Pentium family whose model list is exactly the array passed to the constructor; brand and name
 * are fixed.
 */
namespace Infrastructure.Cpus.Pentium
{
    public class PentiumCpuFamily : CpuFamilyBase
    {
        public PentiumCpuFamily(IPentiumCpuModel[] models)
        {
            Models = models;
        }

        public override Brand Brand { get { return Brand.Pentium; } }

        public override string Name { get { return "Pentium"; } }
    }
}
