/*
 * Fixes Brand.Atom for every Atom model and builds DisplayName by putting each subclass's Name
 * after a fixed brand prefix.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Atom
{
    public abstract class AtomCpuModelBase: CpuModelBase, IAtomCpuModel
    {
		public override Brand Brand 
		{ 
			get 
			{
				return Brand.Atom;
			}
		}
		
		public override string DisplayName
		{
			get
			{
				return string.Format("Intel® Atom™ {0}", this.Name);
			}
		}
    }
}
