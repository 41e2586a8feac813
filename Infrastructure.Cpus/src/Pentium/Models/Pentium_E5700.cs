/*
 * Constant, non-mobile PentiumCpuModelBase entry named "E5700" with clock speed 3.0; it overrides
 * only Name, IsMobile and ClockSpeed.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_E5700 : PentiumCpuModelBase
    {
        public override string Name { get { return "E5700"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.0; }
        }
    }
}
