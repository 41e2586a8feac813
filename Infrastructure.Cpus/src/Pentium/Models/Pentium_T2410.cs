/*
 * Mobile Pentium model T2410 with clock speed 2.0; other properties come from PentiumCpuModelBase,
 * unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T2410 : PentiumCpuModelBase
    {
        public override string Name { get { return "T2410"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.0; } }
    }
}
