/*
 * Non-mobile CoreI7CpuModelBase entry named "870S" with clock speed 2.66 and maximum turbo 3.6;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_870S : CoreI7CpuModelBase
    {
        public override string Name { get { return "870S"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        /// <summary>
        /// Exact, case-sensitive match on "S 870" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "S 870".Equals(modelName) || base.IsModel(modelName);
        }

        public override double ClockSpeed
        {
            get { return 2.66; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.6; }
        }
    }
}
