/*
 * Constant, non-mobile CoreI7CpuModelBase entry: Name "860", clock speed 2.8 and maximum turbo
 * 3.46; IsModel and SecondGeneration are inherited unchanged.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_860 : CoreI7CpuModelBase
    {
        public override string Name { get { return "860"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.8; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.46; }
        }
    }
}
