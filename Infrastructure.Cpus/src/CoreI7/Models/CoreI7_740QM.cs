/*
 * Mobile CoreI7CpuModelBase entry named "740QM" with clock speed 1.73 and maximum turbo 2.93;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_740QM : CoreI7CpuModelBase
    {
        public override string Name { get { return "740QM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Exact, case-sensitive match on "Q 740" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "Q 740".Equals(modelName) || base.IsModel(modelName);
        }

        public override double ClockSpeed
        {
            get { return 1.73; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.93; }
        }
    }
}
