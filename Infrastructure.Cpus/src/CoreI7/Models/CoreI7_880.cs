/*
 * Constant, non-mobile CoreI7CpuModelBase entry: Name "880", clock speed 3.06 and maximum turbo
 * 3.73; IsModel and SecondGeneration are inherited unchanged.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_880 : CoreI7CpuModelBase
    {
        public override string Name { get { return "880"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.06; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.73; }
        }
    }
}
