/*
 * Non-mobile CoreI7ExtremeCpuModelBase entry named "990X" with clock speed 3.46 and maximum turbo
 * 3.73, all constants.
 */
namespace Infrastructure.Cpus.CoreI7Extreme.Models
{
    public class CoreI7Extreme_990X : CoreI7ExtremeCpuModelBase
    {
        public override string Name { get { return "990X"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        /// <summary>
        /// Accepts only "X 990" or the exact Name, with no call to the inherited IsModel, so null
        /// returns false and case must match.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "X 990".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 3.46; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.73; }
        }
    }
}
