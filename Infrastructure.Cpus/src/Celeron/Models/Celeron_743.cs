/*
 * Defines Celeron model "743" as mobile and ULV, overriding the base ULV default of false, with
 * clock speed 1.30; SmallFormFactor stays false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_743 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "743"; }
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
            get {return 1.30; }
        }
    }
}
