/*
 * Defines Atom model "Z520" as mobile with clock speed 1.33; equality with other models compares
 * this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_Z520 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "Z520"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get {return 1.33; }
        }
    }
}
