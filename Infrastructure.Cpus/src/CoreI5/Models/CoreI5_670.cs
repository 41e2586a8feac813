/*
 * Returns constant values for one non-mobile CoreI5CpuModelBase entry: Name "670", clock speed
 * 3.46 and maximum turbo frequency 3.73, with no state kept.
 */
namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_670 : CoreI5CpuModelBase
    {
        public override string Name { get { return "670"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.46; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.73; }
        }
    }
}
