/*
 * Supplies fixed values for the desktop Core i5 650. SecondGeneration is not overridden, so the
 * base returns false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_650 : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "650"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.2; }
        }

        /// <summary>
        /// 3.46 sits 0.26 above ClockSpeed 3.2.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.46; }
        }
        #endregion
    }
}
