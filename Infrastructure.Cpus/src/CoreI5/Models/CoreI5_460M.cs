/*
 * Supplies fixed values for the mobile Core i5 460M. SecondGeneration keeps the base value false,
 * and the model also matches an alternate string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_460M : CoreI5CpuModelBase
    {
        #region Overrides of CoreI5CpuModelBase

        public override string Name
        {
            get { return "460M"; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "M 460" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "M 460".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.53; }
        }

        /// <summary>
        /// 2.8 sits 0.27 above ClockSpeed 2.53.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2.8; }
        }

        #endregion
    }
}
