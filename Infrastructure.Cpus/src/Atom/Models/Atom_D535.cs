/*
 * Defines Atom model "D535" as mobile with clock speed 2.0; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_D535 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "D535"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 2.0; }
        }
    }
}
