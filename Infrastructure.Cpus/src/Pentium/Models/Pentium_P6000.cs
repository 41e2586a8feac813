/*
 * Mobile Pentium model P6000 with clock speed 1.86; other properties come from
 * PentiumCpuModelBase, unchanged here.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_P6000 : PentiumCpuModelBase
    {
        public override string Name { get { return "P6000"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.86; } }
    }
}
