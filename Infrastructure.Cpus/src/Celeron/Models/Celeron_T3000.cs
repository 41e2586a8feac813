/*
 * Defines Celeron model "T3000" as mobile with clock speed 1.80; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_T3000 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "T3000"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.80; }
        }
    }
}
