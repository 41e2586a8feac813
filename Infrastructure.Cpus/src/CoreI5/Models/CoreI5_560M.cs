/*
 * Supplies fixed values for the mobile Core i5 560M. SecondGeneration keeps the base value false,
 * and the model also matches an alternate string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_560M : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "560M"; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "M 560" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "M 560".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.66; }
        }

        /// <summary>
        /// 3.2 sits 0.54 above ClockSpeed 2.66.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.2; }
        }

        #endregion
    }
}
