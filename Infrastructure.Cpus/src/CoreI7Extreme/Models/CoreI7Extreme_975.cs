/*
 * Constant, non-mobile CoreI7ExtremeCpuModelBase entry: Name "975", clock speed 3.33 and maximum
 * turbo 3.6; IsModel and SecondGeneration are inherited unchanged.
 */
namespace Infrastructure.Cpus.CoreI7Extreme.Models
{
    public class CoreI7Extreme_975 : CoreI7ExtremeCpuModelBase
    {
        public override string Name { get { return "975"; } }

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
