/*
 * Defines Celeron model "SU2300" as mobile and ULV with clock speed 1.20; its "SU" name prefix
 * also makes the inherited SmallFormFactor return true.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_SU2300 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "SU2300"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.20; }
        }
    }
}
