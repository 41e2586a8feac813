/*
 * Defines Celeron model "530" as mobile with clock speed 1.73; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_530 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "530"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.73; }
        }
    }
}
