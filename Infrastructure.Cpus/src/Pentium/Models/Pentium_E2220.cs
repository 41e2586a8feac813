/*
 * Constant, non-mobile PentiumCpuModelBase entry named "E2220" with clock speed 2.4; it overrides
 * only Name, IsMobile and ClockSpeed.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E2220 : PentiumCpuModelBase
    {
        public override string Name { get { return "E2220"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.4; }
        }
    }
}
