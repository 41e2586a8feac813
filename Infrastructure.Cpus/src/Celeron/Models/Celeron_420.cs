/*
 * Defines Celeron model "420" as non-mobile with clock speed 1.60; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_420 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "420"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 1.60; }
        }
    }
}
