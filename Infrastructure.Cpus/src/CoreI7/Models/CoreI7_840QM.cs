/*
 * Mobile CoreI7CpuModelBase entry named "840QM" with clock speed 1.86 and maximum turbo 3.2;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_840QM : CoreI7CpuModelBase
    {
        public override string Name { get { return "840QM"; } }

        public override bool IsMobile
        {
            get { return true; }
        }

        /// <summary>
        /// Exact, case-sensitive match on "Q 840" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "Q 840".Equals(modelName) || base.IsModel(modelName);
        }

        public override double ClockSpeed
        {
            get { return 1.86; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.2; }
        }
    }
}
