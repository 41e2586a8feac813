/*
 * Constant, non-mobile PentiumCpuModelBase entry named "E2180" with clock speed 2.0; it overrides
 * only Name, IsMobile and ClockSpeed.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E2180 : PentiumCpuModelBase
    {
        public override string Name { get { return "E2180"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.0; }
        }
    }
}
