/*
 * Mobile CoreI7CpuModelBase entry named "620UM" with clock speed 1.06 and maximum turbo 2.133;
 * SecondGeneration keeps the base default.
 */
namespace Infrastructure.Cpus.CoreI7.Models
{
    public class CoreI7_620UM : CoreI7CpuModelBase
    {
        public override string Name { get { return "620UM"; } }

        /// <summary>
        /// Exact, case-sensitive match on "U 620" first; every other string is passed on to the
        /// inherited IsModel.
        /// </summary>
        public override bool IsModel(string modelName)
        {
            return "U 620".Equals(modelName) || base.IsModel(modelName);
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.06; }
        }

        public override double MaxTurboFrequency
        {
            get { return 2.133; }
        }
    }
}
