/*
 * Fixes Brand to Pentium for every subclass and builds DisplayName by placing each entry's Name
 * after a constant prefix.
 */
namespace Infrastructure.Cpus.Pentium
{
    public abstract class PentiumCpuModelBase : CpuModelBase, IPentiumCpuModel
    {
        public override Brand Brand
        {
            get { return Brand.Pentium; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® Pentium™ {0}", Name); }
        }
    }
}
