/*
 * Supplies fixed values for the mobile Core i5 520M. SecondGeneration keeps the base value false,
 * and the model also matches an alternate string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_520M : CoreI5CpuModelBase
    {
        #region Overrides of CoreI5CpuModelBase

        public override string Name
        {
            get { return "520M"; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "M 520" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "M 520".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.4; }
        }

        /// <summary>
        /// 2.933 sits 0.533 above ClockSpeed 2.4.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2.933; }
        }

        #endregion
    }
}
