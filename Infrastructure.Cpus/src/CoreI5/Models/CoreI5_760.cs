/*
 * Supplies fixed values for the desktop Core i5 760. SecondGeneration is not overridden, so the
 * base returns false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_760 : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "760"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.8; }
        }

        /// <summary>
        /// 3.33 sits 0.53 above ClockSpeed 2.8.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.33; }
        }
        #endregion
    }
}
