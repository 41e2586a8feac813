/*
 * Supplies fixed values for the Q9505 desktop Core 2 Quad model at clock speed 2.83. Q9505S
 * returns the same values and differs only in Name.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q9505 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q9505"; }
        }

        public override Boolean IsMobile
        {
            get { return false; }
        }

        public override Double ClockSpeed
        {
            get { return 2.83; }
        }

        #endregion
    }
}
