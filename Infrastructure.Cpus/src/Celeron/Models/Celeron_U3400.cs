/*
 * Defines Celeron model "U3400" as mobile and ULV, overriding the base ULV default of false, with
 * clock speed 1.06; SmallFormFactor stays false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_U3400 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "U3400"; }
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
            get {return 1.06; }
        }
    }
}
