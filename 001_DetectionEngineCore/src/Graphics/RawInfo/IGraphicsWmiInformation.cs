namespace DetectionEngine.Core.Graphics.RawInfo
{
	using System.Collections.Generic;
	using System.Management;

	/// <summary>
	/// Abstracts the Win32_VideoController.
	/// </summary>
	public interface IGraphicsWmiInformation
	{
		#region Properties

		/// <summary>
		/// One entry for each video controller the query returns.
		/// </summary>
		IEnumerable<WmiGraphicsCard> Adapters { get; }

		#endregion
	}
}
