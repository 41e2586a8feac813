/*
 * Supplies the machine's video adapters as a sequence of WmiGraphicsCard records, which may hold
 * several entries.
 */
namespace DetectionEngine.Core.Graphics.RawInfo
{
	using global::System.Collections.Generic;
	using global::System.Management;

	/// <summary>
	/// Abstracts the Win32_VideoController.
	/// </summary>
	public interface IGraphicsWmiInformation
	{
		#region Properties

		IEnumerable<WmiGraphicsCard> Adapters { get; }

		#endregion
	}
}
