namespace Infrastructure.Cpus.CoreI3
{
    /// <summary>
    /// Shared base for Core i3 models; the second-generation flag is false unless a model overrides
    /// it.
    /// </summary>
    public abstract class CoreI3CpuModelBase : CpuModelBase, ICoreI3CpuModel, ISecondGeneration
    {
        #region Overrides of CpuModelBase

        public override Brand Brand
        {
            get { return Brand.CoreI3; }
        }

        public override string DisplayName
        {
            // For example, the name "2100" gives "Intel® Core™ i3 2100".
            get { return string.Format("Intel® Core™ i3 {0}", Name); }
        }

        /// <summary>
        /// Gets a value indicating whether the CPU is a Second Generation CPU i.e. 2x00, 2x10 models etc
        /// </summary>
        public virtual bool SecondGeneration
        {
            // The default is false, so every second-generation model must override this member
            // itself.
            get { return false; }
        }
        #endregion
    }
}
