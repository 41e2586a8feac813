/*
 * Defines Atom model "N475" as mobile with clock speed 1.83; equality with any other model
 * compares this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_N475 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "N475"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.83; }
        }
    }
}
