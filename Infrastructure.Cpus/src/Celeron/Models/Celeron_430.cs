/*
 * Defines Celeron model "430" as non-mobile with clock speed 1.80; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_430 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "430"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 1.80; }
        }
    }
}
