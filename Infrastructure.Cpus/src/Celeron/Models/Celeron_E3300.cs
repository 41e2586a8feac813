/*
 * Defines Celeron model "E3300" as non-mobile with clock speed 2.50; ULV and SmallFormFactor keep
 * the base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_E3300 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "E3300"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.50; }
        }
    }
}
