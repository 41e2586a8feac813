/*
 * Supplies fixed values for the Q8200 desktop Core 2 Quad model at clock speed 2.33. Q8200S
 * returns the same values and differs only in Name.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q8200 : Core2QuadCpuModelBase
    {
        #region Overrides of Core2QuadCpuModelBase

        public override String Name
        {
            get { return "Q8200"; }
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
