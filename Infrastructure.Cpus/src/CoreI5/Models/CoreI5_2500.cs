/*
 * Supplies fixed values for the desktop Core i5 2500, which is second generation. 2500K returns
 * the same clock values.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2500 : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2500"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.3; }
        }

        /// <summary>
        /// The abstract base requires this value. 3.7 sits 0.4 above ClockSpeed 3.3.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.7; }
        }

        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
