/*
 * Supplies fixed values for the desktop Core i5 2400S, which is second generation. It also matches
 * an alternate model string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2400S : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2400S"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.5; }
        }

        /// <summary>
        /// 3.3 sits 0.8 above ClockSpeed 2.5.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.3; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "S 2400" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "S 2400".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
