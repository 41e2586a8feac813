/*
 * Supplies fixed values for the SU3300 Core 2 Solo model: both IsMobile and ULV return true, and
 * the clock speed is 1.2.
 */
namespace Infrastructure.Cpus.Core2Solo.Models
{
    public class Core2Solo_SU3300 : Core2SoloCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            // The base DisplayName inserts this value, giving "Intel® Core™ 2 Solo SU3300".
            get { return "SU3300"; }
        }

        public override bool IsMobile
        {
            get { return true; }
        }

        public override bool ULV
        {
            get { return true; }
        }

        public override double ClockSpeed
        {
            get { return 1.2; }
        }

        #endregion
    }
}
