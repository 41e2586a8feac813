/*
 * WiMax/WiFi Link 5150 model with all five standards and MaxSpeed 150, matched by the base test on
 * any name containing "5150".
 */
namespace Infrastructure.Wireless.WiMax.Models
{
    public class WiMax_5150 : WiMaxModelBase
    {
        #region Overrides of WirelessModelBase

        public override string Name
        {
            get { return "5150"; }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, true, 150); }
        }

        #endregion
    }
}
