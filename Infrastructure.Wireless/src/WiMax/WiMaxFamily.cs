/*
 * Family object for WiMax models, one instance shared through WiMaxModelBase.
 */
namespace Infrastructure.Wireless.WiMax
{
    public sealed class WiMaxFamily : IWirelessFamily
    {
        #region Implementation of IWirelessFamily

        public string DisplayName
        {
            get { return "Intel® WiMax/WiFi Link"; }
        }

        #endregion
    }
}
