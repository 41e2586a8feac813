/*
 * Mobile CoreI7CpuModelBase entry named "640LM" with clock speed 2.13 and maximum turbo 2.933;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_640LM : CoreI7CpuModelBase
    {
        public override string Name { get { return "640LM"; } }

        /// <summary>
        /// Exact, case-sensitive match on "L 640" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "L 640".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.13; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.933; }
        }
    }
}
