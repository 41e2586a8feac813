/*
 * Mobile Celeron model T3300 with clock speed 2.0; other properties come from CeleronCpuModelBase.
 */
namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_T3300 : CeleronCpuModelBase
    {
        public override string Name { get { return "T3300"; } }

        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.0; } }
    }
}
