namespace Infrastructure.Cpus.Core2Quad
{
    /// <summary>
    /// A model of the Core2Quad family.
    /// </summary>
    public interface ICore2QuadCpuModel : ICpuModel
    {
    }
}
