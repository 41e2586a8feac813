/*
 * Non-mobile Pentium model E6500 with clock speed 2.93; other properties come from
 * PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E6500 : PentiumCpuModelBase
    {
        public override string Name { get { return "E6500"; } }

        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 2.93; } }
    }
}
