/*
 * Returns constant values for one non-mobile CoreI5CpuModelBase entry: Name "660", clock speed
 * 3.33 and maximum turbo frequency 3.6, with no state kept.
 */
namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_660 : CoreI5CpuModelBase
    {
        public override string Name { get { return "660"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.33; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.6; }
        }
    }
}
