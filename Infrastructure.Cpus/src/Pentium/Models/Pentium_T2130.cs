/*
 * Mobile Pentium model T2130 with clock speed 1.86; other properties come from
 * PentiumCpuModelBase, unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T2130 : PentiumCpuModelBase
    {
        public override string Name { get { return "T2130"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.86; } }
    }
}
