/*
 * Defines Celeron model "723" as mobile and ULV, overriding the base ULV default of false, with
 * clock speed 1.20; SmallFormFactor stays false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron.Models
{
    public class Celeron_723 : CeleronCpuModelBase
    {
        public override string Name
        {
            get { return "723"; }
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
