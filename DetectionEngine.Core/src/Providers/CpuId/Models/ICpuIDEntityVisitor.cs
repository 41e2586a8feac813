/*
 * Declares one Visit overload for each of the ten CpuID model types, so Accept can dispatch on
 * static type; a new model type needs its own overload here.
 */
namespace DetectionEngine.Core.Providers.CpuId.Models
{
	internal interface ICpuIDEntityVisitor
	{
		void Visit(CpuID_Bios bios);

		void Visit(CpuID_Chipset chipset);

		void Visit(CpuID_Mainboard mainboard);

		void Visit(CpuID_Memory memory);

		void Visit(CpuID_Northbridge northbridge);

		void Visit(CpuID_Processor processor);

		void Visit(CpuID_ProcessorCore core);

		void Visit(CpuID_ProcessorList processorList);

		void Visit(CpuID_Southbridge southbridge);

		void Visit(CpuID_System system);
	}
}
