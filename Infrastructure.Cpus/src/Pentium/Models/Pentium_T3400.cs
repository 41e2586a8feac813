/*
 * Mobile Pentium model T3400 with clock speed 2.16; other properties come from
 * PentiumCpuModelBase, unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T3400 : PentiumCpuModelBase
    {
        public override string Name { get { return "T3400"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.16; } }
    }
}
