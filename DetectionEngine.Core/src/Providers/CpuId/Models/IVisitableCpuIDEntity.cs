/*
 * Lets a CpuID model pass itself to the matching Visit overload.
 */
namespace DetectionEngine.Core.Providers.CpuId.Models
{
	internal interface IVisitableCpuIDEntity
	{
		void Accept(ICpuIDEntityVisitor entityVisitor);
	}
}
