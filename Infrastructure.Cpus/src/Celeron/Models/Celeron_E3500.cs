/*
 * Defines Celeron model "E3500" as non-mobile with clock speed 2.70; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_E3500 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "E3500"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.70; }
        }
    }
}
