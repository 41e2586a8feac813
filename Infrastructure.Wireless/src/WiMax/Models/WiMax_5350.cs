/*
 * WiMax/WiFi Link 5350 model with all five standards and MaxSpeed 450, matched by the base test on
 * any name containing "5350".
 */
namespace Infrastructure.Wireless.WiMax.Models
{
    public class WiMax_5350 : WiMaxModelBase
    {
        #region Overrides of WirelessModelBase

        public override string Name
        {
            get { return "5350"; }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, true, 450); }
        }

        #endregion
    }
}
