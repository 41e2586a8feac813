/*
 * Defines Atom model "D410" as mobile with clock speed 1.66; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_D410 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "D410"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.66; }
        }
    }
}
