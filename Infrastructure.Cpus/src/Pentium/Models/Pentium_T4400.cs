/*
 * Mobile Pentium model T4400 with clock speed 2.2; other properties come from PentiumCpuModelBase,
 * unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_T4400 : PentiumCpuModelBase
    {
        public override string Name { get { return "T4400"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.2; } }
    }
}
