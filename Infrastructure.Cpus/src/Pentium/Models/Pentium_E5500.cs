/*
 * Non-mobile Pentium model E5500 with clock speed 2.8; other properties come from
 * PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E5500 : PentiumCpuModelBase
    {
        public override string Name { get { return "E5500"; } }

        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 2.8; } }
    }
}
