/*
 * Mobile CoreI7CpuModelBase entry named "620LM" with clock speed 2 and maximum turbo 2.8;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_620LM : CoreI7CpuModelBase
    {
        public override string Name { get { return "620LM"; } }

        /// <summary>
        /// Exact, case-sensitive match on "L 620" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "L 620".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.8; }
        }
    }
}
