/*
 * PRO/Wireless 3945ABG model supporting a, b and g with MaxSpeed 54, matched by the base test on
 * any name containing "3945ABG".
 */
namespace Infrastructure.Wireless.ProWireless.Models
{
    public class ProWireless_3945ABG : ProWirelessModelBase
    {
        #region Overrides of WirelessModelBase

        public override string Name
        {
            get { return "3945ABG"; }
        }

        public override IWirelessStandards SupportedStandards
        {
            get { return new DefaultWirelessStandards(true, true, true, false, false, 54); }
        }

        #endregion
    }
}
