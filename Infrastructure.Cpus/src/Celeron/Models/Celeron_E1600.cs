/*
 * Defines Celeron model "E1600" as non-mobile with clock speed 2.40; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_E1600 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "E1600"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.40; }
        }
    }
}
