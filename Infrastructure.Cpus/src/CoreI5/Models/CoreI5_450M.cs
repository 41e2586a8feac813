/*
 * Supplies fixed values for the mobile Core i5 450M. SecondGeneration keeps the base value false,
 * and the model also matches an alternate string.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_450M : CoreI5CpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "450M"; }
        }

        public override bool IsModel(string modelName)
        {
            // An exact, case-sensitive "M 450" matches first. Otherwise the base check decides,
            // and null goes there too.
            return "M 450".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.4; }
        }

        /// <summary>
        /// 2.66 sits 0.26 above ClockSpeed 2.4.
        /// </summary>
        public override double MaxTurboFrequency
        {
            get { return 2.66; }
        }
        #endregion
    }
}
