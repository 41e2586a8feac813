/*
 * Constant, non-mobile PentiumCpuModelBase entry named "E2140" with clock speed 1.6; it overrides
 * only Name, IsMobile and ClockSpeed.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E2140 : PentiumCpuModelBase
    {
        public override string Name { get { return "E2140"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 1.6; }
        }
    }
}
