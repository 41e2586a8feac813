/*
 * Supplies fixed values for the Q6600 Core 2 Quad model: the name "Q6600", desktop rather than
 * mobile, and clock speed 2.4. Nothing is stored per instance.
 */
namespace Infrastructure.Cpus.Core2Quad.Models
{
    public class Core2Quad_Q6600 : Core2QuadCpuModelBase
    {
        #region Overrides of CpuModelBase

        public override string Name
        {
            get { return "Q6600"; }
        }

        public override bool IsMobile
        {
            get { return false; }
        }

        public override double ClockSpeed
        {
            get { return 2.4; }
        }

        #endregion
    }
}
