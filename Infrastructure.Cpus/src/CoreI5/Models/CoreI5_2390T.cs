/*
 * Supplies fixed values for the desktop Core i5 2390T, which is second generation. It also matches
 * an alternate model string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2390T : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2390T"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.7; }
        }

        /// <summary>
        /// 3.5 sits 0.8 above ClockSpeed 2.7.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.5; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "T 2390" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "T 2390".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
