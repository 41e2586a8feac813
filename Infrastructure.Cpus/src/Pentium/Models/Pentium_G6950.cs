/*
 * Non-mobile Pentium model G6950 with clock speed 2.8; other properties come from
 * PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_G6950 : PentiumCpuModelBase
    {
        public override string Name { get { return "G6950"; } }

        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 2.8; } }
    }
}
