/*
 * Supplies fixed values for the mobile Core i3 2310M at clock speed 2.1.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI3.Models
{
    public class CoreI3_2310M : CoreI3CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            // The base DisplayName turns this into "Intel® Core™ i3 2310M".
            get { return "2310M"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.1; }
        }

        /// <summary>
        /// Replaces the base default of false, marking this a second-generation model.
        /// </summary>
        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
