/*
 * Supplies fixed values for the Core i3 380UM: both IsMobile and ULV are true, and the clock speed
 * is 1.33. SecondGeneration keeps the base value false.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI3.Models
{
    public class CoreI3_380UM : CoreI3CpuModelBase
    {
        #region Overrides of CoreI3CpuModelBase

        public override string Name
        {
            get { return "380UM"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool IsModel(string modelName)
        {
            // Accepts the exact, case-sensitive alias "U 380" before deferring to the base. A null
            // modelName makes Equals return false, so the base then decides.
            return "U 380".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.33; }
        }

        #endregion
    }
}
