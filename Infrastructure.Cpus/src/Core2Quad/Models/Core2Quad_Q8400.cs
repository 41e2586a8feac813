/*
 * Supplies fixed values for the Q8400 desktop Core 2 Quad model at clock speed 2.66. Q8400S
 * returns the same values and differs only in Name.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q8400 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q8400"; }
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
