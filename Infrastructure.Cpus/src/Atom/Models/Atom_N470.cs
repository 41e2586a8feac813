/*
 * Defines Atom model "N470" as mobile with clock speed 1.83; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_N470 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "N470"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.83; }
        }
    }
}
