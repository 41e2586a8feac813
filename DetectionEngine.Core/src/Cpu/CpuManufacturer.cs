/*
 * Processor makers; Other is zero, the value of any unset CpuManufacturer.
 */
namespace DetectionEngine.Core.Cpu
{
    public enum CpuManufacturer
    {
        Other = 0,
        AMD,
        Intel
    }
}
