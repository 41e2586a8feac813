/*
 * Classifies modems; ThreeG is the only member and so the default.
 */
namespace DetectionEngine.Core.Modem
{
	public enum ModemType
	{
		ThreeG,
	}
}
