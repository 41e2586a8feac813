/*
 * Constant, non-mobile CoreI7CpuModelBase entry: Name "970", clock speed 3.2 and maximum turbo
 * 3.46; IsModel and SecondGeneration are inherited unchanged.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_970 : CoreI7CpuModelBase
    {
        public override string Name { get { return "970"; } }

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
