/*
 * Defines Celeron model "E3100" as non-mobile with clock speed 2.30; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_E3100 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "E3100"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.30; }
        }
    }
}
