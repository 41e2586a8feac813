using System.Collections.Generic;

namespace DetectionEngine.Core.Wireless
{
    /// <summary>
    /// The wireless adapters found on the machine.
    /// </summary>
    public interface IWirelessList : IEnumerable<IWirelessAdapter>, IVisitable
    {
    }
}
