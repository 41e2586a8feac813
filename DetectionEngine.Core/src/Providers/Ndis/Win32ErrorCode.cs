namespace DetectionEngine.Core.Providers.Ndis
{
    /// <summary>
    /// Windows error codes with which a driver refuses an NDIS query.
    /// </summary>
    public enum Win32ErrorCode
    {
        ERROR_INVALID_FUNCTION = 1,
        ERROR_INVALID_PARAMETER = 87
    }
}
