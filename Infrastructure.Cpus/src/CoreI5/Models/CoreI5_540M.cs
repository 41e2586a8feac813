/*
 * Supplies fixed values for the mobile Core i5 540M at clock speed 2.53. SecondGeneration keeps
 * the base value false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_540M : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "540M"; }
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
        /// 3.066 sits 0.536 above ClockSpeed 2.53.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.066; }
        }

        public override bool IsModel(string modelName)
        {
            // The order is reversed relative to sibling models: the base check runs first, and "M
            // 540" is compared only when the base returns false.
            return base.IsModel(modelName) || "M 540".Equals(modelName);
        }
        #endregion
    }
}
