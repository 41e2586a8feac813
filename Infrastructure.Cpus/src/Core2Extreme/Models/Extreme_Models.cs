/*
 * Defines twelve Core 2 Extreme models. Each is a field-less subclass of Core2ExtremeCpuModelBase
 * that overrides only Name, IsMobile and ClockSpeed with constants. Brand and DisplayName come
 * from that base, so X9100 is shown as "Intel® Core™ 2 Extreme X9100". Seven models are marked
 * non-mobile, and QX9300, X7800, X7900, X9000 and X9100 are marked mobile. None overrides ULV, so
 * all take the base value.
 */
using Infrastructure.Cpus.Core2Extreme;

namespace Infrastructure.Cpus.Core2Extreme.Models
{
    #region Core2Extreme_QX6700

    /// <summary>
    /// QX6700 returns 2.66 and is the slowest desktop model here.
    /// </summary>
    public class Core2Extreme_QX6700 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "QX6700"; } }
        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 2.66; }}
    }

    #endregion

    #region Core2Extreme_QX6800

    /// <summary>
    /// QX6800 returns 2.93, the same ClockSpeed as X6800. Only Name separates them.
    /// </summary>
    public class Core2Extreme_QX6800 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "QX6800"; } }
        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 2.93; }}
    }

    #endregion

    #region Core2Extreme_QX6850

    /// <summary>
    /// QX6850 returns 3.0, equal to QX9650.
    /// </summary>
    public class Core2Extreme_QX6850 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "QX6850"; } }
        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 3.0; } }
    }

    #endregion

    #region Core2Extreme_QX9300

    /// <summary>
    /// QX9300 is the only QX model with IsMobile true. Its 2.53 is the lowest speed in this file.
    /// </summary>
    public class Core2Extreme_QX9300 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "QX9300"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.53; } }
    }

    #endregion

    #region Core2Extreme_QX9650

    /// <summary>
    /// QX9650 returns 3.0, matching QX6850.
    /// </summary>
    public class Core2Extreme_QX9650 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "QX9650"; } }
        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 3.0; } }
    }

    #endregion

    #region Core2Extreme_QX9770

    /// <summary>
    /// QX9770 returns 3.2, the highest speed here, shared with QX9775.
    /// </summary>
    public class Core2Extreme_QX9770 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "QX9770"; } }
        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 3.2; }}
    }

    #endregion

    #region Core2Extreme_QX9775

    /// <summary>
    /// QX9775 matches QX9770 in every overridden property except Name.
    /// </summary>
    public class Core2Extreme_QX9775 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "QX9775"; } }
        public override bool IsMobile { get { return false; } }
        public override double ClockSpeed { get { return 3.2; } }
    }

    #endregion

    #region Core2Extreme_X6800

    /// <summary>
    /// X6800 is the only X model with IsMobile false.
    /// </summary>
    public class Core2Extreme_X6800 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "X6800"; } }
        public override bool IsMobile { get { return false; } }

        public override double ClockSpeed { get { return 2.93; }}
    }

    #endregion

    #region Core2Extreme_X7800

    /// <summary>
    /// X7800 returns 2.6, the lowest of the mobile X models.
    /// </summary>
    public class Core2Extreme_X7800 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "X7800"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.6; } }
    }

    #endregion

    #region Core2Extreme_X7900

    /// <summary>
    /// X7900 returns 2.8, the same as X9000.
    /// </summary>
    public class Core2Extreme_X7900 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "X7900"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.8; } }
    }

    #endregion

    #region Core2Extreme_X9000

    /// <summary>
    /// X9000 returns 2.8, matching X7900.
    /// </summary>
    public class Core2Extreme_X9000 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "X9000"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.8; }}
    }

    #endregion

    #region Core2Extreme_X9100

    /// <summary>
    /// X9100 returns 3.06, the fastest mobile model in this file.
    /// </summary>
    public class Core2Extreme_X9100 : Core2ExtremeCpuModelBase
    {
        public override string Name { get { return "X9100"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 3.06; }}
    }

    #endregion
}
