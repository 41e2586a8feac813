/*
 * Defines Atom model "330" as mobile with clock speed 1.6; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_330 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "330"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.6; }
        }
    }
}
