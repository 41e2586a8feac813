/*
 * Centrino Advanced-N 6230 model, a/b/g/n with MaxSpeed 300, branded Centrino while its family
 * stays WiFi Link.
 */
using System;
using System.Linq;

namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_6230 : WiFiLinkModelBase
    {
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "6230"; }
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
        /// Replaces the base "WiFi Link 6230" check: the number and "Advanced-N" may appear
        /// anywhere. A name with "6230" but "Ultimate-N" instead is rejected.
        /// </summary>
        protected override bool IdentifyModel(string modelName)
        {
            return modelName.Contains(Name) && modelName.Contains("Advanced-N");
        }

        #endregion
    }
}
