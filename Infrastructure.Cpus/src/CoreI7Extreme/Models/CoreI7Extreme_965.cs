/*
 * Constant, non-mobile CoreI7ExtremeCpuModelBase entry: Name "965", clock speed 3.2 and maximum
 * turbo 3.46; IsModel and SecondGeneration are inherited unchanged.
 */
namespace Infrastructure.Cpus.CoreI7Extreme.Models
{
    public class CoreI7Extreme_965 : CoreI7ExtremeCpuModelBase
    {
        public override string Name { get { return "965"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.2; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.46; }
        }
    }
}
