/*
 * Describes one non-mobile CoreI5CpuModelBase entry named "750S", with clock speed 2.4 and maximum
 * turbo frequency 3.2, all returned as constants.
 */
namespace Infrastructure.Cpus.CoreI5.Models
{
    public class CoreI5_750S : CoreI5CpuModelBase
    {
        public override string Name { get { return "750S"; } }

        /// <summary>
        /// Exact, case-sensitive match on the alias "S 750" first; any other string is passed on to
        /// the inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "S 750".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.4; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.2; }
        }
    }
}
