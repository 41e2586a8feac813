/*
 * Defines Atom model "N550" as mobile with clock speed 1.50; equality with any other model
 * compares this Name only.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom.Models
{
    public class Atom_N550 : AtomCpuModelBase
    {
        public override string Name
        {
            get { return "N550"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.50; }
        }
    }
}
