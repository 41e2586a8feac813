/*
 * Parses graphics lookup data from a stream into a GraphicsList.
 */
namespace DetectionEngine.Core.Graphics.ThirdPartyLookup
{
	using global::System.IO;

	public interface IGraphicsParser
	{
		#region Methods

		GraphicsList Parse(Stream stream);

		#endregion
	}
}
