/*
 * Supplies fixed values for the Q9100 Core 2 Quad model: the name "Q9100", IsMobile true, and
 * clock speed 2.26. Every getter returns a constant with no stored state.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q9100 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q9100"; }
        }

        public override Boolean IsMobile
        {
            get { return true; }
        }

        public override Double ClockSpeed
        {
            get { return 2.26; }
        }

        #endregion
    }
}
