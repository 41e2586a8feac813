/*
 * Base for PRO/Wireless models: all share one static family instance and build the display name by
 * appending Name, giving for example "Intel® PRO/Wireless 3945ABG".
 */
namespace Infrastructure.Wireless.ProWireless
{
    public abstract class ProWirelessModelBase : WirelessModelBase
    {
        #region Static members

        private static readonly IWirelessFamily _family = new ProWirelessFamily();

        #endregion

        #region Implementation of IWirelessModel

        public override IWirelessFamily Family
        {
            get { return _family; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® PRO/Wireless {0}", Name); }
        }

        #endregion
    }
}
