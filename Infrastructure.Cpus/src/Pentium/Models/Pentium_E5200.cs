/*
 * Constant, non-mobile PentiumCpuModelBase entry named "E5200" with clock speed 2.5; it overrides
 * only Name, IsMobile and ClockSpeed.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E5200 : PentiumCpuModelBase
    {
        public override string Name { get { return "E5200"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.5; }
        }
    }
}
