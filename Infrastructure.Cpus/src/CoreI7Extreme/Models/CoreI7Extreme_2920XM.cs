/*
 * Mobile CoreI7ExtremeCpuModelBase entry named "2920XM" with clock speed 2.5 and maximum turbo
 * 3.5; it overrides SecondGeneration to true and inherits IsModel unchanged.
 */
namespace Infrastructure.Cpus.CoreI7Extreme.Models
{
    public class CoreI7Extreme_2920XM : CoreI7ExtremeCpuModelBase
    {
        public override string Name { get { return "2920XM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.5; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.5; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
