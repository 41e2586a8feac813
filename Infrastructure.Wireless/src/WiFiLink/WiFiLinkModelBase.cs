/*
 * Base for WiFi Link models: all share one static family instance, the display name is "Intel®
 * WiFi Link " plus Name, and a default name test applies.
 */
using System;
using System.Linq;

namespace Infrastructure.Wireless.WiFiLink
{
    public abstract class WiFiLinkModelBase : WirelessModelBase
    {
        #region Static members

        private static readonly IWirelessFamily _family = new WiFiLinkFamily();

        #endregion

        #region Implementation of IWirelessModel

        public override IWirelessFamily Family
        {
            get { return _family; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® WiFi Link {0}", Name); }
        }

        /// <summary>
        /// For Name "5300" the text must contain "WiFi Link 5300", not just the number; subclasses
        /// may override this.
        /// </summary>
        protected override bool IdentifyModel(string modelName)
        {
            return modelName.Contains(string.Format("WiFi Link {0}", Name));
        }

        #endregion
    }
}
