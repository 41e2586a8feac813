/*
 * WiFi Link 5300 model supporting a/b/g/n with MaxSpeed 450; display name and matching come from
 * WiFiLinkModelBase, which needs "WiFi Link 5300".
 */
namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_5300 : WiFiLinkModelBase
    {
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "5300"; }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, false, 450); }
        }

        #endregion
    }
}
