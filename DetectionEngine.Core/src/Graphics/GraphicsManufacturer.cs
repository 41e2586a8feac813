/*
 * Names graphics vendors; Other is value zero and so the default.
 */
namespace DetectionEngine.Core.Graphics
{
	public enum GraphicsManufacturer
	{
		Other,
		Intel,
		NVidia,
		ATI,
		SiS
	}
}
