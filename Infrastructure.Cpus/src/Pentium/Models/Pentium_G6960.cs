/*
 * Constant, non-mobile PentiumCpuModelBase entry named "G6960" with clock speed 2.93; it overrides
 * only Name, IsMobile and ClockSpeed.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_G6960 : PentiumCpuModelBase
    {
        public override string Name { get { return "G6960"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.93; }
        }
    }
}
