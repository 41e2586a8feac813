/*
 * Non-mobile CoreI7ExtremeCpuModelBase entry named "980X" with clock speed 3.33 and maximum turbo
 * 3.6, all constants.
 */
namespace Infrastructure.Cpus.CoreI7Extreme.Models
{
    public class CoreI7Extreme_980X : CoreI7ExtremeCpuModelBase
    {
        public override string Name { get { return "980X"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        /// <summary>
        /// Accepts only "X 980" or the exact Name, with no call to the inherited IsModel, so null
        /// returns false and case must match.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "X 980".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 3.33; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.6; }
        }
    }
}
