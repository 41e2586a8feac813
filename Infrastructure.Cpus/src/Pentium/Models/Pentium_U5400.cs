/*
 * Mobile Pentium model U5400, flagged ULV, with clock speed 1.2; all other properties come
 * unchanged from PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_U5400 : PentiumCpuModelBase
    {
        public override string Name { get { return "U5400"; } }

        public override bool IsMobile { get { return true; } }

        public override bool ULV { get { return true; } }

        public override double ClockSpeed { get { return 1.2; } }
    }
}
