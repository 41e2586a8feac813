/*
 * Holds an adapter's manufacturer, name and device ID, fixed at construction, and looks up its
 * known wireless model from those three values the first time Model is read.
 */
using Infrastructure.Wireless;

namespace DetectionEngine.Core.Wireless
{
    /// <summary>
    /// A network adapter reported by WMI; its model is identified from its name on first read.
    /// </summary>
    public class DetectedWirelessAdapter : IWirelessAdapter
    {
        /// <summary>
        /// A separate flag is needed because the lookup may return null, and a null model alone
        /// could not tell an unmatched adapter from one not yet looked up.
        /// </summary>
        private bool _modelIdentified;
        private IWirelessModel _model;

        public DetectedWirelessAdapter(string manufacturer, string name, string deviceId)
        {
            Manufacturer = manufacturer;
            Name = name;
            DeviceId = deviceId;
        }

        public string Manufacturer { get; private set; }

        public string Name { get; private set; }

        public string DeviceId { get; private set; }

        public bool? IsWiMaxCapable { get; set; }

        public IWirelessModel Model
        {
            get
            {
                if (!_modelIdentified)
                {
                    _model = WirelessIdentifier.IdentifyWirelessAdapter(Manufacturer, Name, DeviceId);
                    _modelIdentified = true;
                }
                return _model;
            }
        }

        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }
    }
}
