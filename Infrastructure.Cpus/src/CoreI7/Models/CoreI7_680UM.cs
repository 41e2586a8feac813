/*
 * Mobile entry named "680UM" with clock speed 1.46 and maximum turbo 2.53; ULV is overridden to
 * true.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_680UM : CoreI7CpuModelBase
    {
        public override string Name { get { return "680UM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.46; }
        }

        /// <summary>
        /// Exact, case-sensitive match on "U 680" first; every other string, null included, is
        /// passed on to the inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "U 680".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.53; }
        }
    }
}
