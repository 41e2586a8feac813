/*
 * Defines Atom model "Z500" as mobile with clock speed 0.8; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_Z500 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "Z500"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 0.8; }
        }
    }
}
