/*
 * Defines Celeron model "585" as mobile with clock speed 2.16; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_585 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "585"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 2.16; }
        }
    }
}
