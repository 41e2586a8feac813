namespace Infrastructure.Cpus.CoreI7Extreme
{
    /// <summary>
    /// A model of the CoreI7Extreme family.
    /// </summary>
    public interface ICoreI7ExtremeCpuModel : ICpuModel, ITurboBoostEnabled, ISecondGeneration
    {
    }
}
