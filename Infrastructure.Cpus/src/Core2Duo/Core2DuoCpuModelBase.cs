/*
 * Fixes Brand.Core2Duo for every Core 2 Duo model and builds DisplayName by putting each
 * subclass's Name after a fixed prefix.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Core2Duo
{
    public abstract class Core2DuoCpuModelBase: CpuModelBase, ICore2DuoCpuModel
    {	
		public override Brand Brand 
		{ 
			get 
			{
				return Brand.Core2Duo;
			}
		}
		
		public override string DisplayName
		{
			get
			{
				return string.Format("Intel® Core™ 2 Duo {0}", this.Name);
			}
		}
    }
}
