/*
 * Mobile Pentium model T4300 with clock speed 2.1; other properties come from PentiumCpuModelBase,
 * unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T4300 : PentiumCpuModelBase
    {
        public override string Name { get { return "T4300"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.1; } }
    }
}
