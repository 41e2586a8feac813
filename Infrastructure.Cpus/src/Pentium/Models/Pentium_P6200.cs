/*
 * Constant PentiumCpuModelBase entry named "P6200" that reports IsMobile true and clock speed
 * 2.13; it overrides only these three members.
 */
namespace Infrastructure.Cpus.Pentium.Models
{
    public class Pentium_P6200 : PentiumCpuModelBase
    {
        public override string Name { get { return "P6200"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.13; }
        }
    }
}
