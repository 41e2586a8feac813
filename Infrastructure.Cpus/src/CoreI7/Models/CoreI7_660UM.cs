/*
 * Mobile entry named "660UM" with clock speed 1.33 and maximum turbo 2.4; ULV is overridden to
 * true.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_660UM : CoreI7CpuModelBase
    {
        public override string Name { get { return "660UM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Exact, case-sensitive match on "U 660" first; every other string, null included, is
        /// passed on to the inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "U 660".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.33; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.4; }
        }
    }
}
