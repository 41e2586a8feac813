/*
 * Reports two disk figures in gigabytes: total capacity and total manufacturer capacity.
 */
namespace DetectionEngine.Core.HardDisk
{
	public interface IHardDisk : IVisitable
	{
		#region Properties

		double TotalCapacityInGigaBytes { get; }

		double TotalManufacturerCapacityInGigaBytes { get; }

		#endregion
	}
}
