/*
 * WiFi Link 5100 model supporting a/b/g/n with MaxSpeed 150; display name and matching come from
 * WiFiLinkModelBase, which needs "WiFi Link 5100".
 */
namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_5100 : WiFiLinkModelBase
    {
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "5100"; }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, false, 150); }
        }

        #endregion
    }
}
