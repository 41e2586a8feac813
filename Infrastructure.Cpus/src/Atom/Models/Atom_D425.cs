/*
 * Defines Atom model "D425" as mobile with clock speed 1.80; equality with any other model
 * compares this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_D425 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "D425"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.80; }
        }
    }
}
