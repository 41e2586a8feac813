/*
 * Supplies fixed values for the Core i5 520UM: both IsMobile and ULV are true, and
 * SecondGeneration keeps the base false. It also matches an alternate model string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_520UM : CoreI5CpuModelBase
    {
        #region Overrides of CoreI5CpuModelBase

        public override string Name
        {
            get { return "520UM"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "U 520" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "U 520".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.066; }
        }

        /// <summary>
        /// 1.866 sits 0.8 above ClockSpeed 1.066.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 1.866; }
        }

        #endregion
    }
}
