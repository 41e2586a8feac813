/*
 * Defines Celeron model "450" as non-mobile with clock speed 2.20; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_450 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "450"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.20; }
        }
    }
}
