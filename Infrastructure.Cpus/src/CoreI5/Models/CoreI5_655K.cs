/*
 * Describes one non-mobile CoreI5CpuModelBase entry named "655K", with clock speed 3.2 and maximum
 * turbo frequency 3.46, all returned as constants.
 */
namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_655K : CoreI5CpuModelBase
    {
        public override string Name { get { return "655K"; } }

        /// <summary>
        /// Exact, case-sensitive match on the alias "K 655" first; any other string, "k 655"
        /// included, is left to the inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "K 655".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 3.2; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.46; }
        }
    }
}
