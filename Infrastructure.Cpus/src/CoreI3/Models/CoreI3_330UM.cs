/*
 * Supplies fixed values for the Core i3 330UM: both IsMobile and ULV are true, and the clock speed
 * is 1.2. SecondGeneration keeps the base value false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI3.Models
{
    public class CoreI3_330UM : CoreI3CpuModelBase
    {
        #region Overrides of CoreI3CpuModelBase

        public override string Name
        {
            get { return "330UM"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool IsModel(string modelName)
        {
            // Accepts the exact, case-sensitive alias "U 330" before deferring to the base. A null
            // modelName makes Equals return false, so the base then decides.
            return "U 330".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.2; }
        }

        #endregion
    }
}
