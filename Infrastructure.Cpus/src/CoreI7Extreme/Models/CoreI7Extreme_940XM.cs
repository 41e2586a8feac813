/*
 * Mobile CoreI7ExtremeCpuModelBase entry named "940XM" with clock speed 2.13 and maximum turbo
 * 3.33, all constants.
 */
namespace Infrastructure.Cpus.CoreI7Extreme.Models
{
    public class CoreI7Extreme_940XM : CoreI7ExtremeCpuModelBase
    {
        public override string Name { get { return "940XM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Accepts only "X 940" or the exact Name, with no call to the inherited IsModel, so null
        /// returns false and case must match.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "X 940".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 2.13; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.33; }
        }
    }
}
