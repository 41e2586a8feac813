/*
 * Mobile CoreI7CpuModelBase entry named "640M" with clock speed 2.8 and maximum turbo 3.46;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_640M : CoreI7CpuModelBase
    {
        public override string Name { get { return "640M"; } }

        /// <summary>
        /// Exact, case-sensitive match on "M 640" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "M 640".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 2.8; }
        }

        public override double MaxTurboFrequency
        {
            get { return 3.46; }
        }
    }
}
