/*
 * Supplies fixed values for the desktop Core i3 550 at clock speed 3.2. SecondGeneration is not
 * overridden, so the base returns false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI3.Models
{
    public class CoreI3_550 : CoreI3CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "550"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.2; }
        }
        #endregion
    }
}
