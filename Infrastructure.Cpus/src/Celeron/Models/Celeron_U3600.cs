/*
 * Defines Celeron model "U3600" as mobile and ULV, overriding the base ULV default of false, with
 * clock speed 1.20; SmallFormFactor stays false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_U3600 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "U3600"; }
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
