/*
 * Supplies fixed values for the mobile Core i5 2540M, which overrides SecondGeneration to true.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2540M : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2540M"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.6; }
        }

        /// <summary>
        /// The abstract base requires this value. 3.3 sits 0.7 above ClockSpeed 2.6.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 3.3; }
        }

        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
