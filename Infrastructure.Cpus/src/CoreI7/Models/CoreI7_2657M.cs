/*
 * Mobile CoreI7CpuModelBase entry named "2657M" with clock speed 1.6 and maximum turbo 2.7; it
 * also overrides ULV and SecondGeneration to true, both as constants.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2657M : CoreI7CpuModelBase
    {
        public override string Name { get { return "2657M"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.6; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.7; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
