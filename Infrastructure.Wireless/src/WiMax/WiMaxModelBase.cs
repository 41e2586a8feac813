/*
 * Base for WiMax models: one shared static WiMaxFamily instance and display name "Intel®
 * WiMax/WiFi Link " plus Name. Matching stays the plain Name containment from WirelessModelBase.
 */
namespace Infrastructure.Wireless.WiMax
{
    public abstract class WiMaxModelBase : WirelessModelBase
    {
        #region Static members

        private static readonly IWirelessFamily _family = new WiMaxFamily();

        #endregion

        #region Overrides of WirelessModelBase

        public override IWirelessFamily Family
        {
            get { return _family; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® WiMax/WiFi Link {0}", Name); }
        }

        #endregion        
    }
}
