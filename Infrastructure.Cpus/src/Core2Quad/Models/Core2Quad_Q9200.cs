/*
 * Supplies fixed values for the Q9200 Core 2 Quad model: the name "Q9200", IsMobile true, and
 * clock speed 2.4. Nothing is stored per instance.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q9200 : Core2QuadCpuModelBase
    {
        public override String Name
        {
            get { return "Q9200"; }
        }

        public override Boolean IsMobile
        {
            get { return true; }
        }

        public override Double ClockSpeed
        {
            get { return 2.4; }
        }
    }
}
