/*
 * Supplies a processor's description, manufacturer and specification as plain strings, for
 * internal use.
 */
using System.Management;

namespace DetectionEngine.Core.Cpu.RawInfo
{
    internal interface ICpuWmiInformation
    {
        #region
        string Description { get; }
        string Manufacturer { get; }
        string Specification { get; }
        #endregion
    }
}
