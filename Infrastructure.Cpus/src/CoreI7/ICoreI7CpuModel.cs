namespace Infrastructure.Cpus.CoreI7
{
    /// <summary>
    /// A model of the CoreI7 family.
    /// </summary>
    public interface ICoreI7CpuModel : ICpuModel, ITurboBoostEnabled, ISecondGeneration
    {
    }
}
