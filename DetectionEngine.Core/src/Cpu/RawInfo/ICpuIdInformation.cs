/*
 * Supplies a processor's name, code name and manufacturing process figure.
 */
using Infrastructure.Cpus;

namespace DetectionEngine.Core.Cpu.RawInfo
{
	internal interface ICpuIdInformation
	{
		#region Properties

		string Name { get; }

		string CodeName { get; }
		
		double ManufacturingProcess { get; }
		#endregion
	}
}
