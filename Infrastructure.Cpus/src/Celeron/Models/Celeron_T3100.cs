/*
 * Defines Celeron model "T3100" as mobile with clock speed 1.90; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_T3100 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "T3100"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.90; }
        }
    }
}
