namespace DetectionEngine.Core.Providers.Ndis
{
	/// <summary>
	/// Member order sets the numbers 0 and up, which must match the values the driver returns, so
	/// do not reorder or insert.
	/// </summary>
	public enum OID_GEN_MEDIA_SUPPORTED_RESULT
	{
		NdisMedium802_3,
		NdisMedium802_5,
		NdisMediumFddi,
		NdisMediumWan,
		NdisMediumLocalTalk,
		NdisMediumDix, // Defined for convenience, not a real medium
		NdisMediumArcnetRaw,
		NdisMediumArcnet878_2,
		NdisMediumAtm,
		NdisMediumWirelessWan,
		NdisMediumIrda,
		NdisMediumBpc,
		NdisMediumCoWan,
		NdisMedium1394,
		NdisMediumInfiniBand,
		NdisMediumTunnel,
		NdisMediumNative802_11,
		NdisMediumLoopback,
		/// <summary>
		/// The upper bound, and so the count of real values.
		/// </summary>
		NdisMediumMax // Not a real medium, defined as an upper-bound
	}
}
