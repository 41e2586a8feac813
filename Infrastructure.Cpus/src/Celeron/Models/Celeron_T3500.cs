/*
 * Defines Celeron model "T3500" as mobile with clock speed 2.10; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_T3500 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "T3500"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 2.10; }
        }
    }
}
