namespace Infrastructure.Cpus.Core2Duo
{
    /// <summary>
    /// A model of the Core2Duo family.
    /// </summary>
    public interface ICore2DuoCpuModel : ICpuModel
    {
    }
}
