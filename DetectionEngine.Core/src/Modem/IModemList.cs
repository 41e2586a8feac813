using System.Collections.Generic;

namespace DetectionEngine.Core.Modem
{
    /// <summary>
    /// The modems found on the machine.
    /// </summary>
    public interface IModemList : IEnumerable<IModem>, IVisitable
    {
    }
}
