/*
 * Fixes Brand.Celeron for every Celeron model and builds DisplayName by putting each subclass's
 * Name after a fixed brand prefix.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Celeron
{
    public abstract class CeleronCpuModelBase: CpuModelBase, ICeleronCpuModel
    {
		public override Brand Brand 
		{ 
			get 
			{
				return Brand.Celeron;
			}
		}
		
		public override string DisplayName
		{
			get
			{
				return string.Format("Intel® Celeron™ {0}", this.Name);
			}
		}
    }
}
