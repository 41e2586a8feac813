/*
 * Mobile CoreI7CpuModelBase entry named "640UM" with clock speed 1.2 and maximum turbo 2.266;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_640UM : CoreI7CpuModelBase
    {
        public override string Name { get { return "640UM"; } }

        /// <summary>
        /// Exact, case-sensitive match on "U 640" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "U 640".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.2; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.266; }
        }
    }
}
