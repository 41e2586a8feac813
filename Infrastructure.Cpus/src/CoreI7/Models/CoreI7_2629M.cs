/*
 * Mobile CoreI7CpuModelBase entry named "2629M" with clock speed 2.1 and maximum turbo 3;
 * SecondGeneration is overridden to true in place of the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2629M : CoreI7CpuModelBase
    {
        public override string Name { get { return "2629M"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.1; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
