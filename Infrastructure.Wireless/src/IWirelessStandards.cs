namespace Infrastructure.Wireless
{
    public interface IWirelessStandards
    {
        /// <summary>
        /// Wireless 802.11a
        /// </summary>
        bool A { get; }

        /// <summary>
        /// Wireless 802.11/b
        /// </summary>
        bool B { get; }

        /// <summary>
        /// Wireless 802.11/g
        /// </summary>
        bool G { get; }

        /// <summary>
        /// Wireless 802.11/n
        /// </summary>
        bool N { get; }

        /// <summary>
        /// 802.16 WiMax
        /// </summary>
        bool WiMax { get; }

        /// <summary>
        /// Maximum speed as a plain number; the listed models use 54, 150, 300 or 450.
        /// </summary>
        int MaxSpeed { get; }
    }
}
