/*
 * Supplies raw total memory capacity for internal memory detection.
 */
using System;

namespace DetectionEngine.Core.Memory.RawInfo
{
    internal interface IMemoryCpuIdInformation
    {
        #region

        long TotalCapacity { get; }

        #endregion
    }
}
