/*
 * Centrino Ultimate-N 6300 model, a/b/g/n with MaxSpeed 450, branded Centrino while its family
 * stays WiFi Link.
 */
namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_6300 : WiFiLinkModelBase
    {
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "6300"; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® Centrino Ultimate-N {0}", Name); }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, false, 450); }
        }

        public override WirelessBrand Brand
        {
            get { return WirelessBrand.Centrino; }
        }

        /// <summary>
        /// Replaces the base "WiFi Link 6300" check: the number and "Ultimate-N" may appear
        /// anywhere. "Advanced-N 6300" would not match.
        /// </summary>
        protected override bool IdentifyModel(string modelName)
        {
            return modelName.Contains(Name) && modelName.Contains("Ultimate-N");
        }

        #endregion
    }
}
