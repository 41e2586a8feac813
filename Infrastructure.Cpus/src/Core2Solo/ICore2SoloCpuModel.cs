namespace Infrastructure.Cpus.Core2Solo
{
    /// <summary>
    /// A model of the Core2Solo family.
    /// </summary>
    public interface ICore2SoloCpuModel : ICpuModel
    {
    }
}
