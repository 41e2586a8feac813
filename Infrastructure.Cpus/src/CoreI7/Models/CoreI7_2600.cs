/*
 * Constant, non-mobile CoreI7CpuModelBase entry named "2600" with clock speed 3.4 and turbo 3.8;
 * it overrides SecondGeneration to true in place of the base default of false.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2600 : CoreI7CpuModelBase
    {
        public override string Name { get { return "2600"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.4; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.8; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
