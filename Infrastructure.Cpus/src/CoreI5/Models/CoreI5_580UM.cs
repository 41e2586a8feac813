/*
 * Supplies fixed values for the Core i5 580UM: both IsMobile and ULV are true, and
 * SecondGeneration keeps the base false. It also matches an alternate model string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_580UM : CoreI5CpuModelBase
    {
        #region Overrides of CoreI5CpuModelBase

        public override string Name
        {
            get { return "580UM"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "U 580" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "U 580".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.46; }
        }

        /// <summary>
        /// 2.26 sits 0.8 above ClockSpeed 1.46.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2.26; }
        }

        #endregion
    }
}
