/*
 * Supplies fixed values for the mobile Core i5 2537M, which is second generation. It has no alias
 * match. Its clock values, 1.4 base and 2.3 turbo, equal those of 2530UM.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2537M : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2537M"; }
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
        /// The abstract base requires this value. 2.3 sits 0.9 above ClockSpeed 1.4.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2.3; }
        }

        public override bool SecondGeneration { get { return true; } }

        #endregion
    }
}
