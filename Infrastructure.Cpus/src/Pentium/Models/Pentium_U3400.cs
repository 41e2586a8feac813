/*
 * Mobile Pentium model U3400, flagged ULV, with clock speed 1.06; all other properties come
 * unchanged from PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_U3400 : PentiumCpuModelBase
    {
        public override string Name { get { return "U3400"; } }

        public override bool IsMobile { get { return true; } }

        public override bool ULV { get { return true; } }

        public override double ClockSpeed { get { return 1.06; } }
    }
}
