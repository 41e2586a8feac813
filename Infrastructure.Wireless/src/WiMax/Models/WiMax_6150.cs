/*
 * WiMax model 6150 shown as "Intel® Centrino Advanced-N WiMax 6150", branded Centrino, with all
 * five standards and MaxSpeed 300. Only the base test applies, so it matches any name containing
 * "6150".
 */
namespace Infrastructure.Wireless.WiMax.Models
{
    public class WiMax_6150 : WiMaxModelBase
    {
        #region Overrides of WirelessModelBase

        public override string Name
        {
            get { return "6150"; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® Centrino Advanced-N WiMax {0}", Name); }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, true, true, 300); }
        }

        public override WirelessBrand Brand
        {
            get { return WirelessBrand.Centrino; }
        }

        #endregion
    }
}
