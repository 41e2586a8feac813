/*
 * Non-mobile Pentium model E6300 with clock speed 2.8; other properties come from
 * PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E6300 : PentiumCpuModelBase
    {
        public override string Name { get { return "E6300"; } }

        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 2.8; } }
    }
}
