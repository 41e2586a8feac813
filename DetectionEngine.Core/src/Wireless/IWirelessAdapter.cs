using Infrastructure.Wireless;

namespace DetectionEngine.Core.Wireless
{
    /// <summary>
    /// One wireless adapter: its name as the machine reports it, and the known model it matches.
    /// </summary>
    public interface IWirelessAdapter : IVisitable
    {
        string Name { get; }

        /// <summary>
        /// Null when no known model matches the name.
        /// </summary>
        IWirelessModel Model { get; }

        /// <summary>
        /// Null when the driver was not asked.
        /// </summary>
        bool? IsWiMaxCapable { get; }
    }
}
