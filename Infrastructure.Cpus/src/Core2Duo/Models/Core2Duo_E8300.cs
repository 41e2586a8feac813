/*
 * Defines Core 2 Duo model "E8300" as non-mobile with clock speed 2.83, inheriting Brand.Core2Duo
 * and the prefixed DisplayName.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Core2Duo.Models
{
    public class Core2Duo_E8300 : Core2DuoCpuModelBase
    {
        public override string Name
        {
            get { return "E8300"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.83; }
        }
    }
}
