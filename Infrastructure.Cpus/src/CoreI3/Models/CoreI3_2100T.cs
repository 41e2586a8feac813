/*
 * Supplies fixed values for the desktop Core i3 2100T at clock speed 2.5, marked second
 * generation. It also matches an alternate model string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI3.Models
{
    public class CoreI3_2100T : CoreI3CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2100T"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.5; }
        }

        public override bool IsModel(string modelName)
        {
            // Tries an exact, case-sensitive match on "T 2100" first. A null or any other string
            // falls through to the base check, so the standard match still applies.
            return "T 2100".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool SecondGeneration { get { return true; } }

        #endregion
    }
}
