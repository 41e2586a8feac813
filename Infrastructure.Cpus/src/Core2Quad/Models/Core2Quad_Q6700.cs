/*
 * Supplies fixed values for the Q6700 Core 2 Quad model: the name "Q6700", a false mobile flag and
 * clock speed 2.66. Every getter returns a constant.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q6700 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q6700"; }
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
