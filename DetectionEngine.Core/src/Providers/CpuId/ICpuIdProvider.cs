/*
 * Gives internal access to six CpuID models: BIOS, chipset, processor list, memory, mainboard and
 * system.
 */
namespace DetectionEngine.Core.Providers.CpuId
{
	using global::System;
	using DetectionEngine.Core.Providers.CpuId.Models;

	internal interface ICpuIdProvider
	{
		#region Properties

		CpuID_Bios Bios { get; }

		CpuID_Chipset Chipset { get; }

		/// <summary>
		/// Returns the processor list model, not a single processor.
		/// </summary>
		CpuID_ProcessorList Processor { get; }

		CpuID_Memory Memory { get; }

		CpuID_Mainboard Mainboard { get; }

		CpuID_System System { get; }

		#endregion
	}
}
