/*
 * Supplies fixed values for the desktop Core i5 640. SecondGeneration is not overridden, so it
 * stays false. The 642 returns the same clock values.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_640 : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "640"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.06; }
        }

        /// <summary>
        /// 3.33 sits 0.27 above ClockSpeed 3.06.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.33; }
        }
        #endregion
    }
}
