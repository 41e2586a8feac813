/*
 * Lists the physical medium kinds an adapter can report. Values are implicit, starting at zero
 * with Unspecified, so reordering or inserting members shifts every later number.
 */
namespace DetectionEngine.Core.Providers.Ndis
{
	public enum OID_GEN_PHYSICAL_MEDIUM_RESULT
	{
		NdisPhysicalMediumUnspecified,
		NdisPhysicalMediumWirelessLan,
		NdisPhysicalMediumCableModem,
		NdisPhysicalMediumPhoneLine,
		NdisPhysicalMediumPowerLine,
		NdisPhysicalMediumDSL, // includes ADSL and UADSL (G.Lite)
		NdisPhysicalMediumFibreChannel,
		NdisPhysicalMedium1394,
		NdisPhysicalMediumWirelessWan,
		NdisPhysicalMediumNative802_11,
		NdisPhysicalMediumBluetooth,
		NdisPhysicalMediumInfiniband,
		NdisPhysicalMediumWiMax,
		NdisPhysicalMediumUWB,
		NdisPhysicalMedium802_3,
		NdisPhysicalMedium802_5,
		NdisPhysicalMediumIrda,
		NdisPhysicalMediumWiredWAN,
		NdisPhysicalMediumWiredCoWan,
		NdisPhysicalMediumOther,
		/// <summary>
		/// Upper bound with value 20, so real kinds run from 0 through 19.
		/// </summary>
		NdisPhysicalMediumMax // Not a real physical type, defined as an upper-bound
	}
}
