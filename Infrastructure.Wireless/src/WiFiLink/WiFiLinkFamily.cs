/*
 * Family object for WiFi Link models, one instance shared through WiFiLinkModelBase.
 */
namespace Infrastructure.Wireless.WiFiLink
{
    public sealed class WiFiLinkFamily : IWirelessFamily
    {
        #region Implementation of IWirelessFamily

        public string DisplayName
        {
            get { return "Intel® WiFi Link"; }
        }

        #endregion
    }
}
