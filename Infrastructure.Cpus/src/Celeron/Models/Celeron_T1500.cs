/*
 * Defines Celeron model "T1500" as mobile with clock speed 1.86; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_T1500 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "T1500"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.86; }
        }
    }
}
