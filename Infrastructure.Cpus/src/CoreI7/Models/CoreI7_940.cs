/*
 * Constant, non-mobile CoreI7CpuModelBase entry: Name "940", clock speed 2.93 and maximum turbo
 * 3.2; IsModel and SecondGeneration are inherited unchanged.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_940 : CoreI7CpuModelBase
    {
        public override string Name { get { return "940"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.93; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.2; }
        }
    }
}
