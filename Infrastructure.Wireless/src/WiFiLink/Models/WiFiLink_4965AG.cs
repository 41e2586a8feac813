/*
 * WiFi Link 4965AGN model supporting a/b/g/n with MaxSpeed 300.
 */
using System;
using System.Linq;

namespace Infrastructure.Wireless.WiFiLink.Models
{
    public class WiFiLink_4965AG : WiFiLinkModelBase
    {
        #region Implementation of IWirelessModel

        public override string Name
        {
            get { return "4965AGN"; }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, false, 300); }
        }

        /// <summary>
        /// Checks only "4965AG", so names ending in AG or AGN both match, and unlike the base test
        /// no "WiFi Link" prefix is required.
        /// </summary>
        protected override bool IdentifyModel(string modelName)
        {
            return modelName.Contains("4965AG");
        }

        #endregion
    }
}
