/*
 * Defines Celeron model "925" as mobile with clock speed 2.30; ULV and SmallFormFactor keep the
 * base class result, false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_925 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "925"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 2.30; }
        }
    }
}
