/*
 * Supplies fixed values for the Q6400 Core 2 Quad model: the name "Q6400", a false mobile flag and
 * clock speed 2.133. Instances hold no state.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q6400 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override String Name
        {
            get { return "Q6400"; }
        }

        public override Boolean IsMobile
        {
            get { return false; }
        }

        public override Double ClockSpeed
        {
            get { return 2.133; }
        }

        #endregion
    }
}
