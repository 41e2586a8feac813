/*
 * Mobile CoreI7CpuModelBase entry named "720QM" with clock speed 1.6 and maximum turbo 2.8;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_720QM : CoreI7CpuModelBase
    {
        public override string Name { get { return "720QM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Matches only "Q 720" or the exact Name, with no call to the inherited IsModel; null
        /// gives false.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "Q 720".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 1.6; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.8; }
        }
    }
}
