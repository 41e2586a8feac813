namespace Infrastructure.Cpus.Pentium
{
    /// <summary>
    /// A model of the Pentium family.
    /// </summary>
    public interface IPentiumCpuModel : ICpuModel
    {
    }
}
