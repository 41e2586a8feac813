/*
 * Supplies fixed values for the desktop Core i5 2300, which overrides SecondGeneration to true.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2300 : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2300"; }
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
        /// The abstract base requires this value. 3.1 sits 0.3 above ClockSpeed 2.8.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.1; }
        }

        public override bool SecondGeneration { get { return true; } }

        #endregion
    }
}
