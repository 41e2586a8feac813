/*
 * Mobile entry named "660LM" with clock speed 2.26 and maximum turbo 3.06; ULV is overridden to
 * true.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_660LM : CoreI7CpuModelBase
    {
        public override string Name { get { return "660LM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Exact, case-sensitive match on "L 660" first; every other string, null included, is
        /// passed on to the inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "L 660".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.26; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.06; }
        }
    }
}
