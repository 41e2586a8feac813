/*
 * Defines Atom model "Z540" as mobile with clock speed 1.86; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_Z540 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "Z540"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.86; }
        }
    }
}
