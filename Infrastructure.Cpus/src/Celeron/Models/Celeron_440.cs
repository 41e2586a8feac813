/*
 * Defines Celeron model "440" as non-mobile with clock speed 2.00; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_440 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "440"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.00; }
        }
    }
}
