using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5
{
    /// <summary>
    /// Shared base for Core i5 models; every model must give a turbo frequency, and second
    /// generation defaults to false.
    /// </summary>
    public abstract class CoreI5CpuModelBase : CpuModelBase, ICoreI5CpuModel, ITurboBoostEnabled, ISecondGeneration
    {
        /// <summary>
        /// Abstract, so a Core i5 model will not compile without a boost value; it is in the same
        /// units as ClockSpeed.
        /// </summary>
        public abstract double MaxTurboFrequency { get; }

        #region Overrides of CpuModelBase

        public override Brand Brand
        {
            get { return Brand.CoreI5; }
        }

        public override string DisplayName
        {
            // For example, the name "2500K" gives "Intel® Core™ i5 2500K".
            get { return string.Format("Intel® Core™ i5 {0}", Name); }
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
