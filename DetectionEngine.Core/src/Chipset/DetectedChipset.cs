/*
 * Exposes a chipset's northbridge family, model and Intel graphics ability. It reads the raw
 * chipset data only on first use and caches each derived value. GraphicsAbility depends on
 * NorthbridgeFamily, which depends on CpuIdInfo, so the first read of GraphicsAbility runs the
 * whole chain once.
 */
using DetectionEngine.Core.Chipset.RawInfo;
using DetectionEngine.Core.Graphics;

namespace DetectionEngine.Core.Chipset
{
    public class DetectedChipset : IChipset
    {
        private IChipsetCpuIdInformation _cpuIdInfo;

        /// <summary>
        /// Null means not yet identified. Once set, the value is never recomputed for this
        /// instance.
        /// </summary>
        private ChipsetFamily? _northbridgeFamily = null;
        private IntelGraphicsAbility? _graphicsAbility = null;

        /// <summary>
        /// Passing null defers the chipset data read until CpuIdInfo is first accessed.
        /// </summary>
        public DetectedChipset() : this(null) { }

        internal DetectedChipset(IChipsetCpuIdInformation cpuIdInfo)
        {
            _cpuIdInfo = cpuIdInfo;
        }

        private IChipsetCpuIdInformation CpuIdInfo
        {
            get
            {
                if (_cpuIdInfo == null)
                {
                    _cpuIdInfo = new ChipsetCpuIdInformation();
                }
                return _cpuIdInfo;
            }
        }

        public ChipsetFamily NorthbridgeFamily
        {
            get
            {
                if (_northbridgeFamily == null)
                {
                    _northbridgeFamily = ChipsetIdentifier.IdentifyNorthbridgeFamily(CpuIdInfo);
                }
                return (ChipsetFamily)_northbridgeFamily;
            }
        }

        /// <summary>
        /// This value is not cached, but it reads the same CpuIdInfo instance, so it is null when
        /// no northbridge model was loaded.
        /// </summary>
        public string NorthbridgeModel { get { return CpuIdInfo.NorthbridgeModel; } }

        public IntelGraphicsAbility GraphicsAbility
        {
            get
            {
                if (_graphicsAbility == null)
                {
                    _graphicsAbility = ChipsetIdentifier.IdentifyIntelGraphicsAbility(NorthbridgeFamily);
                }
                return (IntelGraphicsAbility) _graphicsAbility;
            }
        }

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
