/*
 * Answers questions about the machine: maker, model and BIOS are read from the CPUID SDK on every
 * access, while mobility and battery presence each run a WMI query once and keep the answer for
 * the instance's lifetime.
 */
using DetectionEngine.Core.Providers.CpuId;
using DetectionEngine.Core.Providers.Wmi;
using log4net;

namespace DetectionEngine.Core.System
{
    /// <summary>
    /// Maker, model and BIOS come from the CPUID SDK; battery and mobility from WMI.
    /// </summary>
    public class DetectedSystem : ISystem
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(DetectedSystem));

        /// <summary>
        /// Win32_ComputerSystem.PCSystemType of a mobile system.
        /// </summary>
        private const int PcSystemTypeMobile = 2;

        /// <summary>
        /// Null means not yet queried; a stored false is a real answer, so the query is not
        /// repeated.
        /// </summary>
        private bool? _isMobile;
        private bool? _hasBattery;

        public bool IsMobile
        {
            get
            {
                if (_isMobile == null)
                {
                    var results = WmiQuery.Execute("select PCSystemType from Win32_ComputerSystem");
                    // No row and a null PCSystemType both count as not mobile; for example, a
                    // value of 2 gives true and a value of 1 gives false.
                    var type = results.Count > 0 ? results[0]["PCSystemType"] : null;
                    _isMobile = type != null && global::System.Convert.ToInt32(type) == PcSystemTypeMobile;
                    Log.DebugFormat("Mobile system: {0}", _isMobile);
                }
                return _isMobile.Value;
            }
        }

        public bool HasBattery
        {
            get
            {
                if (_hasBattery == null)
                {
                    // Any Win32_Battery row, whatever its Name, counts as a battery being present.
                    _hasBattery = WmiQuery.Execute("select Name from Win32_Battery").Count > 0;
                    Log.DebugFormat("Battery present: {0}", _hasBattery);
                }
                return _hasBattery.Value;
            }
        }

        public string Manufacturer { get { return CpuIdProvider.System.Manufacturer; } }

        public string Model { get { return CpuIdProvider.System.Product; } }

        public string BiosVersion { get { return CpuIdProvider.Bios.Version; } }

        public string BiosDate { get { return CpuIdProvider.Bios.Date; } }

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
