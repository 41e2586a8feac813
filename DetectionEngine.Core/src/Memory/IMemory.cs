/*
 * Reports total memory capacity as a 64-bit whole number, visitable like other components.
 */
namespace DetectionEngine.Core.Memory
{
    public interface IMemory : IVisitable
    {
        #region

        long TotalCapacity { get; }

        #endregion
    }
}
