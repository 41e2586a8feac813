/*
 * Centrino Advanced-N 6200 model, a/b/g/n with MaxSpeed 300, branded Centrino while its family
 * stays WiFi Link.
 */
namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_6200 : WiFiLinkModelBase
    {
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "6200"; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® Centrino Advanced-N {0}", Name); }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, false, 300); }
        }

        public override WirelessBrand Brand
        {
            get { return WirelessBrand.Centrino; }
        }

        /// <summary>
        /// Replaces the base "WiFi Link 6200" check: the number and "Advanced-N" may appear
        /// anywhere. "6205" does not contain "6200", so these models stay apart.
        /// </summary>
        protected override bool IdentifyModel(string modelName)
        {
            return modelName.Contains(Name) && modelName.Contains("Advanced-N");
        }

        #endregion
    }
}
