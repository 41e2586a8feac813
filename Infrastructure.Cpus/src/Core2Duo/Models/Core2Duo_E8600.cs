/*
 * Defines Core 2 Duo model "E8600" as non-mobile with clock speed 3.33, inheriting Brand.Core2Duo
 * and the prefixed DisplayName.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Core2Duo.Models
{
    public class Core2Duo_E8600 : Core2DuoCpuModelBase
    {
        public override string Name
        {
            get { return "E8600"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 3.33; }
        }
    }
}
