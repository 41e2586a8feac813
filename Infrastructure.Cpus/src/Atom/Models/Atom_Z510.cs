/*
 * Defines Atom model "Z510" as mobile with clock speed 1.1; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_Z510 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "Z510"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.1; }
        }
    }
}
