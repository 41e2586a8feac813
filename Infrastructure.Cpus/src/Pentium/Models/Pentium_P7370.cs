/*
 * Mobile Pentium model P7370 with clock speed 2.0; other properties come from PentiumCpuModelBase,
 * unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_P7370 : PentiumCpuModelBase
    {
        public override string Name { get { return "P7370"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.0; } }
    }
}
