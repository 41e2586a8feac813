/*
 * Defines the Core 2 Duo mobile models of the L, P, SL, SP, SU, T and U lines, one class per
 * model, each a subclass of Core2DuoCpuModelBase. A class holds no fields and no constructor and
 * overrides only read-only properties with constant getters: Name, IsMobile, ClockSpeed, and ULV
 * for the SU and U models. Every other member, including ULV in the classes that don't override
 * it, comes from the base class. Many models share a ClockSpeed value, so Name is what tells two
 * models apart. The classes are ordered by name, not by speed.
 */
using Infrastructure.Cpus.Core2Duo;

namespace Infrastructure.Cpus.Core2Duo.Models
{
    #region Core2Duo_L7100

    /// <summary>
    /// L7100 returns 1.2. SU9300 and U7600 return the same value.
    /// </summary>
    public class Core2Duo_L7100 : Core2DuoCpuModelBase
    {
        /// <summary>
        /// Name is the bare model code. It must match the class suffix, since it is the only value
        /// that separates L7100 from the other models with speed 1.2.
        /// </summary>
        public override string Name { get { return "L7100"; } }
        /// <summary>
        /// IsMobile returns true in every class in this file.
        /// </summary>
        public override bool IsMobile { get { return true; } }

        /// <summary>
        /// ClockSpeed is a literal double fixed per class. Nothing here computes or rounds it.
        /// </summary>
        public override double ClockSpeed { get { return 1.2; } }
    }

    #endregion

    #region Core2Duo_L7200

    /// <summary>
    /// L7200 returns 1.33, the same speed as U7700. The two classes differ only in Name and the U
    /// model's ULV override.
    /// </summary>
    public class Core2Duo_L7200 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "L7200"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.33; } }
    }

    #endregion

    #region Core2Duo_L7300

    /// <summary>
    /// L7300 returns 1.4, matching SU9400 and T5270.
    /// </summary>
    public class Core2Duo_L7300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "L7300"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.4; } }
    }

    #endregion

    #region Core2Duo_L7400

    /// <summary>
    /// L7400 returns 1.5, matching T5250.
    /// </summary>
    public class Core2Duo_L7400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "L7400"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.5; } }
    }

    #endregion

    #region Core2Duo_L7500

    /// <summary>
    /// L7500 returns 1.6. SL9300, SU9600, T5200 and T5470 return the same value.
    /// </summary>
    public class Core2Duo_L7500 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "L7500"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.6; } }
    }

    #endregion

    #region Core2Duo_L7700

    /// <summary>
    /// L7700 returns 1.8, the top of the L models here, matching SL9380, T5670 and T7100.
    /// </summary>
    public class Core2Duo_L7700 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "L7700"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.8; } }
    }

    #endregion

    #region Core2Duo_P7350

    /// <summary>
    /// P7350 returns 2.0. P7370, T5750, T5800, T5870, T6400, T7200, T7250 and T7300 share that
    /// value.
    /// </summary>
    public class Core2Duo_P7350 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P7350"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_P7370

    /// <summary>
    /// P7370 matches P7350 in every overridden property except Name.
    /// </summary>
    public class Core2Duo_P7370 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P7370"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_P7450

    /// <summary>
    /// P7450 returns 2.13, the same speed as SL9600.
    /// </summary>
    public class Core2Duo_P7450 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P7450"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.13; } }
    }

    #endregion

    #region Core2Duo_P7550

    /// <summary>
    /// P7550 returns 2.26, shared with P7570, P8400 and SP9300.
    /// </summary>
    public class Core2Duo_P7550 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P7550"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.26; } }
    }

    #endregion

    #region Core2Duo_P7570

    /// <summary>
    /// P7570 differs from P7550 only in Name.
    /// </summary>
    public class Core2Duo_P7570 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P7570"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.26; } }
    }

    #endregion

    #region Core2Duo_P7650

    /// <summary>
    /// P7650 returns 2.4. P7670, P8600, SP9400, T6800, T6870, T7700 and T8300 share that value.
    /// </summary>
    public class Core2Duo_P7650 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P7650"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_P7670

    /// <summary>
    /// P7670 differs from P7650 only in Name.
    /// </summary>
    public class Core2Duo_P7670 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P7670"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_P8400

    /// <summary>
    /// P8400 returns 2.26, lower than P7650's 2.4. A higher model number therefore does not mean a
    /// higher ClockSpeed.
    /// </summary>
    public class Core2Duo_P8400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P8400"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.26; } }
    }

    #endregion

    #region Core2Duo_P8600

    /// <summary>
    /// P8600 returns 2.4, equal to P7650 and P7670.
    /// </summary>
    public class Core2Duo_P8600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P8600"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_P8700

    /// <summary>
    /// P8700 returns 2.53, shared with P9500, SP9600 and T9400.
    /// </summary>
    public class Core2Duo_P8700 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P8700"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.53; } }
    }

    #endregion

    #region Core2Duo_P8800

    /// <summary>
    /// P8800 returns 2.66, shared with P9600 and T9550.
    /// </summary>
    public class Core2Duo_P8800 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P8800"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.66; } }
    }

    #endregion

    #region Core2Duo_P9500

    /// <summary>
    /// P9500 returns 2.53, which is below P8800's 2.66 even though it sits later in the file.
    /// </summary>
    public class Core2Duo_P9500 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P9500"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.53; } }
    }

    #endregion

    #region Core2Duo_P9600

    /// <summary>
    /// P9600 returns 2.66, equal to P8800.
    /// </summary>
    public class Core2Duo_P9600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P9600"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.66; } }
    }

    #endregion

    #region Core2Duo_P9700

    /// <summary>
    /// P9700 returns 2.8, the highest of the P models, equal to T9600.
    /// </summary>
    public class Core2Duo_P9700 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "P9700"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.8; } }
    }

    #endregion

    #region Core2Duo_SL9300

    /// <summary>
    /// SL9300 returns 1.6. Unlike the SU models, the SL models don't override ULV.
    /// </summary>
    public class Core2Duo_SL9300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SL9300"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.6; } }
    }

    #endregion

    #region Core2Duo_SL9380

    /// <summary>
    /// SL9380 returns 1.8, matching L7700.
    /// </summary>
    public class Core2Duo_SL9380 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SL9380"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 1.8; } }
    }

    #endregion

    #region Core2Duo_SL9400

    /// <summary>
    /// SL9400 returns 1.86, a two-decimal value distinct from SL9380's 1.8.
    /// </summary>
    public class Core2Duo_SL9400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SL9400"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 1.86; } }
    }

    #endregion

    #region Core2Duo_SL9600

    /// <summary>
    /// SL9600 returns 2.13, equal to P7450.
    /// </summary>
    public class Core2Duo_SL9600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SL9600"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.13; } }
    }

    #endregion

    #region Core2Duo_SP9300

    /// <summary>
    /// SP9300 returns 2.26, equal to P7550.
    /// </summary>
    public class Core2Duo_SP9300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SP9300"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.26; } }
    }

    #endregion

    #region Core2Duo_SP9400

    /// <summary>
    /// SP9400 returns 2.4, equal to P7650.
    /// </summary>
    public class Core2Duo_SP9400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SP9400"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_SP9600

    /// <summary>
    /// SP9600 returns 2.53, equal to P8700.
    /// </summary>
    public class Core2Duo_SP9600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SP9600"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.53; } }
    }

    #endregion

    #region Core2Duo_SU7300

    /// <summary>
    /// SU7300 is the first class in this file to override ULV. Only the SU and U classes set it,
    /// all to true.
    /// </summary>
    public class Core2Duo_SU7300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SU7300"; } }
        public override bool IsMobile { get { return true; } }
        /// <summary>
        /// Overriding ULV here replaces the base value. Models without this line keep whatever
        /// Core2DuoCpuModelBase returns.
        /// </summary>
        public override bool ULV { get { return true; } }
        public override double ClockSpeed { get { return 1.3; } }
    }

    #endregion

    #region Core2Duo_SU9300

    /// <summary>
    /// SU9300 returns 1.2, lower than SU7300's 1.3 despite its higher model number.
    /// </summary>
    public class Core2Duo_SU9300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SU9300"; } }
        public override bool IsMobile { get { return true; } }
        public override bool ULV { get { return true; } }
        public override double ClockSpeed { get { return 1.2; } }
    }

    #endregion

    #region Core2Duo_SU9400

    /// <summary>
    /// SU9400 returns 1.4, matching L7300 and T5270.
    /// </summary>
    public class Core2Duo_SU9400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SU9400"; } }
        public override bool IsMobile { get { return true; } }
        public override bool ULV { get { return true; } }
        public override double ClockSpeed { get { return 1.4; } }
    }

    #endregion

    #region Core2Duo_SU9600

    /// <summary>
    /// SU9600 returns 1.6. It differs from L7500 in Name and the ULV override, not in speed.
    /// </summary>
    public class Core2Duo_SU9600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "SU9600"; } }
        public override bool IsMobile { get { return true; } }
        public override bool ULV { get { return true; } }
        public override double ClockSpeed { get { return 1.6; } }
    }

    #endregion

    #region Core2Duo_T5200

    /// <summary>
    /// T5200 returns 1.6. It is listed first among the T models but is not the slowest of them.
    /// </summary>
    public class Core2Duo_T5200 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5200"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 1.6; } }
    }

    #endregion

    #region Core2Duo_T5250

    /// <summary>
    /// T5250 returns 1.5, lower than T5200 although it follows it.
    /// </summary>
    public class Core2Duo_T5250 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5250"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 1.5; } }
    }

    #endregion

    #region Core2Duo_T5270

    /// <summary>
    /// T5270 returns 1.4, the lowest T speed in this file.
    /// </summary>
    public class Core2Duo_T5270 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5270"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 1.4; } }
    }

    #endregion

    #region Core2Duo_T5300

    /// <summary>
    /// T5300 returns 1.73.
    /// </summary>
    public class Core2Duo_T5300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5300"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.73; }}
    }

    #endregion

    #region Core2Duo_T5450

    /// <summary>
    /// T5450 returns 1.66, the same as T5500.
    /// </summary>
    public class Core2Duo_T5450 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5450"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.66; } }
    }

    #endregion

    #region Core2Duo_T5470

    /// <summary>
    /// T5470 returns 1.6, equal to T5200.
    /// </summary>
    public class Core2Duo_T5470 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5470"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.6; }}
    }

    #endregion

    #region Core2Duo_T5500

    /// <summary>
    /// T5500 returns 1.66, matching T5450.
    /// </summary>
    public class Core2Duo_T5500 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5500"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.66; } }
    }

    #endregion

    #region Core2Duo_T5550

    /// <summary>
    /// T5550 returns 1.83, the same as T5600.
    /// </summary>
    public class Core2Duo_T5550 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5550"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.83; }}
    }

    #endregion

    #region Core2Duo_T5600

    /// <summary>
    /// T5600 returns 1.83, matching T5550.
    /// </summary>
    public class Core2Duo_T5600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5600"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.83; } }
    }

    #endregion

    #region Core2Duo_T5670

    /// <summary>
    /// T5670 returns 1.8. A comparison against T5600's 1.83 sees these as different speeds.
    /// </summary>
    public class Core2Duo_T5670 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5670"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 1.8; } }
    }

    #endregion

    #region Core2Duo_T5750

    /// <summary>
    /// T5750 returns 2.0.
    /// </summary>
    public class Core2Duo_T5750 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5750"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_T5800

    /// <summary>
    /// T5800 returns 2.0, like T5750.
    /// </summary>
    public class Core2Duo_T5800 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5800"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_T5850

    /// <summary>
    /// T5850 returns 2.167, written to three decimals. It is distinct from T7400's 2.16 in any
    /// exact comparison.
    /// </summary>
    public class Core2Duo_T5850 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5850"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.167; }}
    }

    #endregion

    #region Core2Duo_T5870

    /// <summary>
    /// T5870 returns 2.0, below T5850's 2.167 though its number is higher.
    /// </summary>
    public class Core2Duo_T5870 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5870"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_T5900

    /// <summary>
    /// T5900 returns 2.2, the highest T5 speed here.
    /// </summary>
    public class Core2Duo_T5900 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T5900"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.2; } }
    }

    #endregion

    #region Core2Duo_T6400

    /// <summary>
    /// T6400 returns 2.0.
    /// </summary>
    public class Core2Duo_T6400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6400"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_T6500

    /// <summary>
    /// T6500 returns 2.1, the same as T6570 and T8100.
    /// </summary>
    public class Core2Duo_T6500 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6500"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.1; } }
    }

    #endregion

    #region Core2Duo_T6570

    /// <summary>
    /// T6570 returns 2.1, equal to T6500.
    /// </summary>
    public class Core2Duo_T6570 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6570"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.1; } }
    }

    #endregion

    #region Core2Duo_T6600

    /// <summary>
    /// T6600 returns 2.2.
    /// </summary>
    public class Core2Duo_T6600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6600"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.2; } }
    }

    #endregion

    #region Core2Duo_T6670

    /// <summary>
    /// T6670 returns 2.2, equal to T6600.
    /// </summary>
    public class Core2Duo_T6670 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6670"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.2; } }
    }

    #endregion

    #region Core2Duo_T6700

    /// <summary>
    /// T6700 returns 2.3.
    /// </summary>
    public class Core2Duo_T6700 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6700"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.3; } }
    }

    #endregion

    #region Core2Duo_T6800

    /// <summary>
    /// T6800 returns 2.4.
    /// </summary>
    public class Core2Duo_T6800 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6800"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_T6870

    /// <summary>
    /// T6870 returns 2.4, equal to T6800.
    /// </summary>
    public class Core2Duo_T6870 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6870"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_T6900

    /// <summary>
    /// T6900 returns 2.5, the highest T6 speed, shared with T9300.
    /// </summary>
    public class Core2Duo_T6900 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6900"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.5; } }
    }

    #endregion

    #region Core2Duo_T6970

    /// <summary>
    /// T6970 returns 2.2, lower than T6900's 2.5 although it follows it.
    /// </summary>
    public class Core2Duo_T6970 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T6970"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.2; } }
    }

    #endregion

    #region Core2Duo_T7100

    /// <summary>
    /// T7100 returns 1.8, well below the 2.0 of T7200 that follows it.
    /// </summary>
    public class Core2Duo_T7100 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7100"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 1.8; } }
    }

    #endregion

    #region Core2Duo_T7200

    /// <summary>
    /// T7200 returns 2.0.
    /// </summary>
    public class Core2Duo_T7200 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7200"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.0; }}
    }

    #endregion

    #region Core2Duo_T7250

    /// <summary>
    /// T7250 returns 2.0, equal to T7200.
    /// </summary>
    public class Core2Duo_T7250 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7250"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_T7300

    /// <summary>
    /// T7300 returns 2.0, equal to T7200 and T7250.
    /// </summary>
    public class Core2Duo_T7300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7300"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.0; } }
    }

    #endregion

    #region Core2Duo_T7400

    /// <summary>
    /// T7400 returns 2.16. This is not the same double as T5850's 2.167.
    /// </summary>
    public class Core2Duo_T7400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7400"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.16; } }
    }

    #endregion

    #region Core2Duo_T7500

    /// <summary>
    /// T7500 returns 2.2.
    /// </summary>
    public class Core2Duo_T7500 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7500"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.2; } }
    }

    #endregion

    #region Core2Duo_T7600

    /// <summary>
    /// T7600 returns 2.33.
    /// </summary>
    public class Core2Duo_T7600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7600"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.33; } }
    }

    #endregion

    #region Core2Duo_T7600G

    /// <summary>
    /// T7600G returns 2.333 against T7600's 2.33. The two values are unequal doubles, so equality
    /// tests tell these models apart by speed as well as by Name.
    /// </summary>
    public class Core2Duo_T7600G : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7600G"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.333; } }
    }

    #endregion

    #region Core2Duo_T7700

    /// <summary>
    /// T7700 returns 2.4.
    /// </summary>
    public class Core2Duo_T7700 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7700"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_T7800

    /// <summary>
    /// T7800 returns 2.6, equal to T9500.
    /// </summary>
    public class Core2Duo_T7800 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T7800"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.6; } }
    }

    #endregion

    #region Core2Duo_T8100

    /// <summary>
    /// T8100 returns 2.1, lower than T7800's 2.6 despite its higher number.
    /// </summary>
    public class Core2Duo_T8100 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T8100"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.1; } }
    }

    #endregion

    #region Core2Duo_T8300

    /// <summary>
    /// T8300 returns 2.4.
    /// </summary>
    public class Core2Duo_T8300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T8300"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.4; } }
    }

    #endregion

    #region Core2Duo_T9300

    /// <summary>
    /// T9300 returns 2.5.
    /// </summary>
    public class Core2Duo_T9300 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T9300"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.5; } }
    }

    #endregion

    #region Core2Duo_T9400

    /// <summary>
    /// T9400 returns 2.53, equal to P8700.
    /// </summary>
    public class Core2Duo_T9400 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T9400"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.53; } }
    }

    #endregion

    #region Core2Duo_T9500

    /// <summary>
    /// T9500 returns 2.6.
    /// </summary>
    public class Core2Duo_T9500 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T9500"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.6; } }
    }

    #endregion

    #region Core2Duo_T9550

    /// <summary>
    /// T9550 returns 2.66, equal to P8800 and P9600.
    /// </summary>
    public class Core2Duo_T9550 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T9550"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.66; } }
    }

    #endregion

    #region Core2Duo_T9600

    /// <summary>
    /// T9600 returns 2.8, equal to P9700.
    /// </summary>
    public class Core2Duo_T9600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T9600"; } }
        public override bool IsMobile { get { return true; } }

        public override double ClockSpeed { get { return 2.8; } }
    }

    #endregion

    #region Core2Duo_T9800

    /// <summary>
    /// T9800 returns 2.93.
    /// </summary>
    public class Core2Duo_T9800 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T9800"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 2.93; } }
    }

    #endregion

    #region Core2Duo_T9900

    /// <summary>
    /// T9900 returns 3.06, the highest ClockSpeed in this file.
    /// </summary>
    public class Core2Duo_T9900 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "T9900"; } }
        public override bool IsMobile { get { return true; } }
        public override double ClockSpeed { get { return 3.06; } }
    }

    #endregion

    #region Core2Duo_U7500

    /// <summary>
    /// U7500 returns 1.06, the lowest ClockSpeed in this file. Like every U model here, it sets ULV
    /// to true.
    /// </summary>
    public class Core2Duo_U7500 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "U7500"; } }
        public override bool IsMobile { get { return true; } }
        public override bool ULV { get { return true; } }
        public override double ClockSpeed { get { return 1.06; } }
    }

    #endregion

    #region Core2Duo_U7600

    /// <summary>
    /// U7600 returns 1.2, equal to L7100 and SU9300.
    /// </summary>
    public class Core2Duo_U7600 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "U7600"; } }
        public override bool IsMobile { get { return true; } }
        public override bool ULV { get { return true; } }
        public override double ClockSpeed { get { return 1.2; } }
    }

    #endregion

    #region Core2Duo_U7700

    /// <summary>
    /// U7700 returns 1.33, equal to L7200 and differing from it only in Name and ULV.
    /// </summary>
    public class Core2Duo_U7700 : Core2DuoCpuModelBase
    {
        public override string Name { get { return "U7700"; } }
        public override bool IsMobile { get { return true; } }
        public override bool ULV { get { return true; } }
        public override double ClockSpeed { get { return 1.33; } }
    }

    #endregion
}
