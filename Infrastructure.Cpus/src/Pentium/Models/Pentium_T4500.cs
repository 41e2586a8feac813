/*
 * Mobile Pentium model T4500 with clock speed 2.3; other properties come from PentiumCpuModelBase,
 * unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T4500 : PentiumCpuModelBase
    {
        public override string Name { get { return "T4500"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.3; } }
    }
}
