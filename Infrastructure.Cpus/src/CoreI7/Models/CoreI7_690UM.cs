/*
 * Mobile entry named "690UM" with clock speed 1.46 and maximum turbo 2.66; ULV is overridden to
 * true.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_690UM : CoreI7CpuModelBase
    {
        public override string Name { get { return "690UM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Accepts only "U 690" or the exact Name and never calls the inherited IsModel, so a null
        /// argument yields false and case must match.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "U 690".Equals(modelName) || Name.Equals(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.46; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.66; }
        }
    }
}
