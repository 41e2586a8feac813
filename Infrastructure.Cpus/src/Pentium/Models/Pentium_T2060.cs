/*
 * Mobile Pentium model T2060 with clock speed 1.6; other properties come from PentiumCpuModelBase,
 * unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T2060 : PentiumCpuModelBase
    {
        public override string Name { get { return "T2060"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.6; } }
    }
}
