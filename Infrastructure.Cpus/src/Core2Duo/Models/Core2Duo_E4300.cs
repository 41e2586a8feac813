/*
 * Defines Core 2 Duo model "E4300" as non-mobile with clock speed 1.8, inheriting Brand.Core2Duo
 * and the prefixed DisplayName.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Core2Duo.Models
{
    public class Core2Duo_E4300 : Core2DuoCpuModelBase
    {
        public override string Name
        {
            get { return "E4300"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 1.8; }
        }
    }
}
