/*
 * Returns constant values for one non-mobile CoreI5CpuModelBase entry: Name "750", clock speed
 * 2.66 and maximum turbo frequency 3.2, with no state kept.
 */
namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_750 : CoreI5CpuModelBase
    {
        public override string Name { get { return "750"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.66; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.2; }
        }
    }
}
