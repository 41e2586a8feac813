/*
 * Mobile Pentium model SU2700, flagged ULV, with clock speed 1.3; all other properties come
 * unchanged from PentiumCpuModelBase.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_SU2700 : PentiumCpuModelBase
    {
        public override string Name { get { return "SU2700"; } }

        public override bool IsMobile { get { return true; } }

        public override bool ULV { get { return true; } }

        public override double ClockSpeed { get { return 1.3; } }
    }
}
