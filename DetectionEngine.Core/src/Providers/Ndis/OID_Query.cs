namespace DetectionEngine.Core.Providers.Ndis
{
    /// <summary>
    /// NDIS object identifiers, with the values of ntddndis.h.
    /// </summary>
    public enum OID_Query : uint
    {
        OID_GEN_MEDIA_SUPPORTED = 0x00010103,
        OID_GEN_PHYSICAL_MEDIUM = 0x00010202
    }
}
