/*
 * Supplies fixed values for the desktop Core i3 2100 at clock speed 3.1.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI3.Models
{
    public class CoreI3_2100 : CoreI3CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            // The base DisplayName turns this into "Intel® Core™ i3 2100".
            get { return "2100"; }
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
        /// Replaces the base default of false, marking this a second-generation model.
        /// </summary>
        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
