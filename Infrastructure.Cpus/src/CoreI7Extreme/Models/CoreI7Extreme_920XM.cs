/*
 * Mobile CoreI7ExtremeCpuModelBase entry named "920XM" with clock speed 2 and maximum turbo 3.2,
 * all constants.
 */
namespace Infrastructure.Cpus.CoreI7Extreme.Models
{
    public class CoreI7Extreme_920XM : CoreI7ExtremeCpuModelBase
    {
        public override string Name { get { return "920XM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Accepts only "X 920" or the exact Name, with no call to the inherited IsModel, so null
        /// returns false.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "X 920".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 2; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.2; }
        }
    }
}
