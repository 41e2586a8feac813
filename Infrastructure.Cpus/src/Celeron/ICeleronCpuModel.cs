namespace Infrastructure.Cpus.Celeron
{
    /// <summary>
    /// A model of the Celeron family.
    /// </summary>
    public interface ICeleronCpuModel : ICpuModel
    {
    }
}
