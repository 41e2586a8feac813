/*
 * Supplies fixed values for the mobile Core i5 2530UM, which is second generation. ULV is not
 * overridden here, so it keeps whatever CpuModelBase returns.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2530UM : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2530UM"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.4; }
        }

        /// <summary>
        /// 2.3 sits 0.9 above ClockSpeed 1.4.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2.3; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact "U 2530" matches first, and otherwise the base check decides.
            return "U 2530".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
