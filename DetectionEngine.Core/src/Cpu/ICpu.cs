/*
 * Describes a detected processor for visitors: maker, name, family, model, and three form-factor
 * flags that may be unknown.
 */
using Infrastructure.Cpus;

namespace DetectionEngine.Core.Cpu
{
	#region Using Directives

	#endregion

	public interface ICpu : IVisitable
	{
		#region

		CpuManufacturer Manufacturer { get; }

		string Name { get; }

		ICpuFamily Family { get; }

		ICpuModel Model { get; }

		/// <summary>
		/// Nullable, so a third state besides true and false can be reported.
		/// </summary>
		bool? IsMobile { get; }

		bool? IsUltraLowVoltage { get; }

		bool? IsSmallFormFactor { get; }

		#endregion
	}
}
