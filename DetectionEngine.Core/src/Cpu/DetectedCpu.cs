/*
 * Describes the processor by combining WMI data and CpuIdProvider data, both loaded lazily on
 * first use. Manufacturer is derived first and gates everything else: Family, Model and IsMobile
 * are only worked out for CpuManufacturer.Intel and are null otherwise. Model depends on Family,
 * and the mobile, ultra-low-voltage and small form factor flags prefer the Model's own values.
 * Reading any of them can therefore trigger the WMI query, the CpuId read, family identification
 * and model identification, each done at most once per instance.
 */
using DetectionEngine.Core.Cpu.RawInfo;
using Infrastructure.Cpus;
using log4net;

namespace DetectionEngine.Core.Cpu
{
    public class DetectedCpu : ICpu
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(DetectedCpu));

        private ICpuWmiInformation _wmiInfo;
        private ICpuIdInformation _cpuIdInfo;

        /// <summary>
        /// Family and model need separate flags because null is a valid identification result.
        /// Without the flags, a null result would be looked up again on every access.
        /// </summary>
        private bool _haveIdentifiedCpuFamily;
        private ICpuFamily _family;

        private bool _haveIdentifiedCpuModel;
        private ICpuModel _model;

        /// <summary>
        /// Null means not yet computed.
        /// </summary>
        private CpuManufacturer? _manufacturer = null;
        private bool? _isMobile = null;

        /// <summary>
        /// With both sources null, each one is created on first access, so constructing this object
        /// runs no hardware queries.
        /// </summary>
        public DetectedCpu() : this(null, null)
        {
        }

        internal DetectedCpu(ICpuIdInformation cpuIdInfo, ICpuWmiInformation wmiInfo)
        {
            _cpuIdInfo = cpuIdInfo;
            _wmiInfo = wmiInfo;
        }

        private ICpuWmiInformation WmiInfo
        {
            get
            {
                if (_wmiInfo== null)
                {
                    _wmiInfo = new CpuWmiInformation(); 
                }
                return _wmiInfo;
            }
        }

        private ICpuIdInformation CpuIdInfo
        {
            get
            {
                if (_cpuIdInfo == null)
                {
                    _cpuIdInfo = new CpuIdInformation();
                }
                return _cpuIdInfo;
            }
        }

        public CpuManufacturer Manufacturer
        {
            get
            {
                if (_manufacturer == null)
                {
                    _manufacturer = CpuIdentifier.IdentifyManufacturer(WmiInfo);
                }
                return (CpuManufacturer)_manufacturer;
            }
        }

        /// <summary>
        /// Comes straight from WMI with no caching and no manufacturer check. It is null if the WMI
        /// read failed.
        /// </summary>
        public string Name { get { return WmiInfo.Description; } }
        
        public ICpuFamily Family
        {
            get
            {
                // The manufacturer check runs before the cache flag, so IdentifyFamily is never
                // called for a non-Intel processor.
                if (Manufacturer != CpuManufacturer.Intel)
                {
                    return null;
                }
                
                if (!_haveIdentifiedCpuFamily)
                {
                    _family = CpuIdentifier.IdentifyFamily(WmiInfo, CpuIdInfo);
                    _haveIdentifiedCpuFamily = true;
                }
                return _family;
            }
        }

        public ICpuModel Model
        {
            get
            {
                // Model identification needs a Family, so a null Family also returns null here.
                if (Manufacturer != CpuManufacturer.Intel || Family == null)
                {
                    return null;
                }

                if (!_haveIdentifiedCpuModel)
                {
                    _model = CpuIdentifier.IdentifyModel(Family, WmiInfo, CpuIdInfo);
                    _haveIdentifiedCpuModel = true;
                }
                return _model;
            }
        }
        
        public bool? IsMobile
        {
            get
            {
                if (Manufacturer != CpuManufacturer.Intel)
                {
                    return null;
                }
                // A known model's IsMobile wins. CpuIdentifier.IsMobile is used, and cached, only
                // when no model was identified.
                if (Model != null)
                {
                    return Model.IsMobile;
                }
                if (_isMobile == null)
                {
                    _isMobile = CpuIdentifier.IsMobile(WmiInfo, CpuIdInfo);
                }
                return _isMobile;
            }
        }

        public bool? IsUltraLowVoltage
        {
            get
            {
                // No manufacturer check is needed here, because Model already returns null for
                // non-Intel processors, so this flag and the next are null for them.
                if (Model != null)
                {
                    return Model.ULV;
                }
                return null;
            }
        }

        public bool? IsSmallFormFactor
        {
            get
            {
                if (Model == null)
                {
                    return null;
                }
                return Model.SmallFormFactor;
            }
        }

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
