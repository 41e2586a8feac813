/*
 * Supplies fixed values for the desktop Core i5 2400, which overrides SecondGeneration to true.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2400 : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2400"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.1; }
        }

        /// <summary>
        /// The abstract base requires this value. 3.4 sits 0.3 above ClockSpeed 3.1.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.4; }
        }

        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
