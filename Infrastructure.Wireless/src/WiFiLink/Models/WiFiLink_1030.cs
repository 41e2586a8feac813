/*
 * WiFi Link model 1030 shown as "Intel® Centrino Wireless-N 1030", branded Centrino, supporting
 * b/g/n with MaxSpeed 150. Matching still uses the WiFiLinkModelBase test, so a name must contain
 * "WiFi Link 1030".
 */
namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_1030 : WiFiLinkModelBase
    {
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "1030"; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® Centrino Wireless-N {0}", Name); }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(false, true, true, true, false, 150); }
        }

        public override WirelessBrand Brand
        {
            get { return WirelessBrand.Centrino; }
        }

        #endregion
    }
}
