/*
 * Family object for PRO/Wireless models, one instance shared through ProWirelessModelBase.
 */
namespace Infrastructure.Wireless.ProWireless
{
    public sealed class ProWirelessFamily : IWirelessFamily
    {
        #region Implementation of IWirelessFamily

        public string DisplayName
        {
            get { return "Intel® PRO/Wireless"; }
        }

        #endregion
    }
}
