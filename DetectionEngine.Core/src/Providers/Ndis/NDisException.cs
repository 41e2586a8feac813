namespace DetectionEngine.Core.Providers.Ndis
{
    /// <summary>
    /// An NDIS query failed.
    /// </summary>
    public class NDisException : DetectionEngineException
    {
        public NDisException(string message) : base(message) { }
    }
}
