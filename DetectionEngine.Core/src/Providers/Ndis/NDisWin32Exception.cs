namespace DetectionEngine.Core.Providers.Ndis
{
    /// <summary>
    /// An NDIS query failed with a Windows error code.
    /// </summary>
    public class NDisWin32Exception : NDisException
    {
        public NDisWin32Exception(string message, int win32ErrorCode)
            : base(string.Format("{0} Win32 error: {1}", message, win32ErrorCode))
        {
            Win32ErrorCode = (Win32ErrorCode)win32ErrorCode;
        }

        public Win32ErrorCode Win32ErrorCode { get; private set; }
    }
}
