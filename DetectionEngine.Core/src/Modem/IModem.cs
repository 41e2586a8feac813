/*
 * Describes a detected modem by name and type; ThreeG is the only type.
 */
namespace DetectionEngine.Core.Modem
{
	using global::System;
	using DetectionEngine.Core;
	using DetectionEngine.Core.Modem;

	public interface IModem : IVisitable
	{
		#region Properties

		string Name { get; }

		ModemType Type { get; }

		#endregion
	}
}
