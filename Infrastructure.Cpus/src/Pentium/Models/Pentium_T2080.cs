/*
 * Mobile Pentium model T2080 with clock speed 1.73; other properties come from
 * PentiumCpuModelBase, unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T2080 : PentiumCpuModelBase
    {
        public override string Name { get { return "T2080"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.73; } }
    }
}
