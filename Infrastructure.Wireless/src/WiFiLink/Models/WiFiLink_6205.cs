/*
 * Centrino Advanced-N 6205 model, a/b/g/n with MaxSpeed 300, branded Centrino while its family
 * stays WiFi Link.
 */
namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_6205 : WiFiLinkModelBase
    {        
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "6205"; }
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
        /// Replaces the base "WiFi Link 6205" check: the number and "Advanced-N" may appear
        /// anywhere. A 6200 name does not contain "6205", so the two never both match.
        /// </summary>
        protected override bool IdentifyModel(string modelName)
        {
            return modelName.Contains(Name) && modelName.Contains("Advanced-N");
        }

        #endregion
    }
}
