/*
 * Defines Celeron model "900" as mobile with clock speed 2.20; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_900 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "900"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 2.20; }
        }
    }
}
