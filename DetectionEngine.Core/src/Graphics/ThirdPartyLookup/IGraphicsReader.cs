/*
 * Lists available entry names, and Read opens one named entry as a stream.
 */
namespace DetectionEngine.Core.Graphics.ThirdPartyLookup
{
	using global::System.IO;

	public interface IGraphicsReader
	{
		#region Methods

		string[] ListNames();

		Stream Read(string name);

		#endregion
	}
}
