/*
 * Supplies fixed values for the Core i5 540UM: both IsMobile and ULV are true, and
 * SecondGeneration keeps the base false. It also matches an alternate model string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_540UM : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "540UM"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "U 540" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "U 540".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.2; }
        }

        /// <summary>
        /// The integer literal 2 widens to 2.0, which is 0.8 above ClockSpeed 1.2.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2; }
        }
        #endregion
    }
}
