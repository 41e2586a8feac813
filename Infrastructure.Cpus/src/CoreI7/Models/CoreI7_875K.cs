/*
 * Non-mobile CoreI7CpuModelBase entry named "875K" with clock speed 2.93 and maximum turbo 3.6;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_875K : CoreI7CpuModelBase
    {
        public override string Name { get { return "875K"; } }

        public override bool IsMobile
        {
            get { return false; }
        }

        /// <summary>
        /// Exact, case-sensitive match on "K 875" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "K 875".Equals(modelName) || base.IsModel(modelName);
        }

        public override double ClockSpeed
        {
            get { return 2.93; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.6; }
        }
    }
}
