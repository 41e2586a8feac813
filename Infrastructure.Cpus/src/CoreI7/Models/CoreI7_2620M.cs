/*
 * Mobile CoreI7CpuModelBase entry named "2620M" with clock speed 2.7 and maximum turbo 3.4;
 * SecondGeneration is overridden to true in place of the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2620M : CoreI7CpuModelBase
    {
        public override string Name { get { return "2620M"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.7; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.4; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
