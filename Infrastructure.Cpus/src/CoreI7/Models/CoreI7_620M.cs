/*
 * Mobile CoreI7CpuModelBase entry named "620M" with clock speed 2.66 and maximum turbo 3.333;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_620M : CoreI7CpuModelBase
    {
        public override string Name { get { return "620M"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Matches only "M 620" or the exact Name, with no call to the inherited IsModel; null
        /// gives false.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "M 620".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 2.66; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.333; }
        }
    }
}
