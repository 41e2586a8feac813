/*
 * Supplies fixed values for the desktop Core i5 2500K, which is second generation. Its clock
 * values match the 2500: 3.3 base and 3.7 turbo.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_2500K : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "2500K"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.3; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.7; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "K 2500" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "K 2500".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool SecondGeneration { get { return true; } }
        #endregion
    }
}
