/*
 * Supplies fixed values for the Q8200S desktop Core 2 Quad model. Apart from its name it returns
 * the same values as Q8200, including clock speed 2.33.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q8200S : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q8200S"; }
        }

        public override Boolean IsMobile
        {
            get { return false; }
        }

        public override Double ClockSpeed
        {
            get { return 2.33; }
        }

        #endregion
    }
}
