/*
 * Supplies fixed values for the Q9000 Core 2 Quad model, flagged mobile.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q9000 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q9000"; }
        }

        public override Boolean IsMobile
        {
            get { return true; }
        }

        public override Double ClockSpeed
        {
            // The integer literal 2 is implicitly widened to the double 2.0.
            get { return 2; }
        }

        #endregion
    }
}
