/*
 * Defines Core 2 Duo model "E6540" as non-mobile with clock speed 2.33, inheriting Brand.Core2Duo
 * and the prefixed DisplayName.
 */
using Infrastructure.Cpus;

namespace Infrastructure.Cpus.Core2Duo.Models
{
    public class Core2Duo_E6540 : Core2DuoCpuModelBase
    {
        public override string Name
        {
            get { return "E6540"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get {return 2.33; }
        }
    }
}
