/*
 * Supplies fixed values for the Core i5 470UM: both IsMobile and ULV are true, and
 * SecondGeneration keeps the base false. It also matches an alternate model string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_470UM : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "470UM"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.33; }
        }

        /// <summary>
        /// 1.86 sits 0.53 above ClockSpeed 1.33.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 1.86; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "U 470" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "U 470".Equals(modelName) || base.IsModel(modelName);
        }

        #endregion
    }
}
