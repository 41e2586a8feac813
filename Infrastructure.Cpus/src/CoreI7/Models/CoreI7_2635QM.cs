/*
 * Mobile entry named "2635QM" with clock speed 2 and maximum turbo 2.9, and SecondGeneration
 * overridden to true.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_2635QM : CoreI7CpuModelBase
    {
        public override string Name { get { return "2635QM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Accepts only "Q 2635" or the exact Name and never calls the inherited IsModel, so a null
        /// argument yields false and case must match.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "Q 2635".Equals(modelName) || Name.Equals(modelName);
        }

        public override double ClockSpeed
        {
            get { return 2; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.9; }
        }

        public override bool SecondGeneration
        {
            get { return true; }
        }
    }
}
