/*
 * Non-mobile Pentium model E6700 with clock speed 3.2; other properties come from
 * PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E6700 : PentiumCpuModelBase
    {
        public override string Name { get { return "E6700"; } }

        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 3.2; } }
    }
}
