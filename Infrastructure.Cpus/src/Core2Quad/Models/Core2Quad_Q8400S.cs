/*
 * Supplies fixed values for the Q8400S desktop Core 2 Quad model. Apart from its name it returns
 * the same values as Q8400, including clock speed 2.66.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q8400S : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q8400S"; }
        }

        public override Boolean IsMobile
        {
            get { return false; }
        }

        public override Double ClockSpeed
        {
            get { return 2.66; }
        }

        #endregion
    }
}
