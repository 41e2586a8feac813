/*
 * Shared base for Core 2 Solo models. It fixes the brand and builds the display name from each
 * subclass's Name.
 */
namespace Infrastructure.Cpus.Core2Solo
{
    public abstract class Core2SoloCpuModelBase : CpuModelBase, ICore2SoloCpuModel
    {
        #region Overrides of CpuModelBase

        public override Brand Brand
        {
            get { return Brand.Core2Solo; }
        }

        public override string DisplayName
        {
            // For example, Name "SU3300" gives "Intel® Core™ 2 Solo SU3300".
            get { return string.Format("Intel® Core™ 2 Solo {0}", Name); }
        }

        #endregion
    }
}
