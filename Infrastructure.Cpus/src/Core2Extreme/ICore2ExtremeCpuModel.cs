namespace Infrastructure.Cpus.Core2Extreme
{
    /// <summary>
    /// A model of the Core2Extreme family.
    /// </summary>
    public interface ICore2ExtremeCpuModel : ICpuModel
    {
    }
}
