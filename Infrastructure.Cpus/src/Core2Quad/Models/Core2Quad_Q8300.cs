/*
 * Supplies fixed values for the Q8300 Core 2 Quad model: the name "Q8300", a false mobile flag and
 * clock speed 2.5. Every getter returns a constant.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q8300 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q8300"; }
        }

        public override Boolean IsMobile
        {
            get { return false; }
        }

        public override Double ClockSpeed
        {
            get { return 2.5; }
        }

        #endregion
    }
}
