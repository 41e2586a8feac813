/*
 * Non-mobile CoreI7CpuModelBase entry named "860S" with clock speed 2.53 and maximum turbo 3.46;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_860S : CoreI7CpuModelBase
    {
        public override string Name { get { return "860S"; } }

        /// <summary>
        /// Exact, case-sensitive match on "S 860" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "S 860".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.53; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.46; }
        }
    }
}
