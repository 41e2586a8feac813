/*
 * Runs a typed query against the network adapter named by a LAN id.
 */
namespace DetectionEngine.Core.Providers.Ndis
{
	internal interface INdisQuery
	{
		#region Methods

		/// <summary>
		/// The caller picks TOutput to match the result of the queried type.
		/// </summary>
		TOutput RunQuery<TOutput>(string lanId, OID_Query queryType);

		#endregion
	}
}
