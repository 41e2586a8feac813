/*
 * Supplies fixed values for the mobile Core i5 430M. SecondGeneration keeps the base value false,
 * and the model also matches an alternate string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_430M : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "430M"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.26; }
        }

        /// <summary>
        /// 2.533 sits 0.273 above ClockSpeed 2.26.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2.533; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "M 430" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "M 430".Equals(modelName) || base.IsModel(modelName);
        }
        #endregion
    }
}
