/*
 * Supplies fixed values for the mobile Core i3 330M at clock speed 2.13. SecondGeneration is not
 * overridden, so it keeps the base value false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI3.Models
{
    public class CoreI3_330M : CoreI3CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "330M"; }
        }

        public override bool IsModel(string modelName)
        {
            // Also accepts the exact string "M 330". Anything else, including null, is left to the
            // base check.
            return "M 330".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.13; }
        }

        #endregion
    }
}
