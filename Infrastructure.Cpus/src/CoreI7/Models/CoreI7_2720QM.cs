/*
 * Mobile entry named "2720QM" with clock speed 2.2 and maximum turbo 3.3, and SecondGeneration
 * overridden to true.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2720QM : CoreI7CpuModelBase
    {
        public override string Name { get { return "2720QM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Accepts only "Q 2720" or the exact Name and never calls the inherited IsModel, so a null
        /// argument yields false and case must match.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "Q 2720".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 2.2; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.3; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
