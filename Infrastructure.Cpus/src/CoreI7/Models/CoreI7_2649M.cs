/*
 * Mobile CoreI7CpuModelBase entry named "2649M" with clock speed 2.3 and maximum turbo 3.2;
 * SecondGeneration is overridden to true in place of the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2649M : CoreI7CpuModelBase
    {
        public override string Name { get { return "2649M"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.3; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.2; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
