/*
 * Mobile CoreI7CpuModelBase entry named "820QM" with clock speed 1.73 and maximum turbo 3.06;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_820QM : CoreI7CpuModelBase
    {
        public override string Name { get { return "820QM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Matches only "Q 820" or the exact Name, with no call to the inherited IsModel; null
        /// gives false.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "Q 820".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 1.73; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.06; }
        }
    }
}
