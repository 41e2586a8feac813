/*
 * Non-mobile entry named "2600K" with clock speed 3.4 and maximum turbo 3.8, and SecondGeneration
 * overridden to true.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2600K : CoreI7CpuModelBase
    {
        public override string Name { get { return "2600K"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        /// <summary>
        /// Accepts only "K 2600" or the exact Name and never calls the inherited IsModel, so a null
        /// argument yields false and case must match.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "K 2600".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 3.4; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.8; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
