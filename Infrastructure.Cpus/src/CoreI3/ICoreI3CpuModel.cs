namespace Infrastructure.Cpus.CoreI3
{
    /// <summary>
    /// A model of the CoreI3 family.
    /// </summary>
    public interface ICoreI3CpuModel : ICpuModel
    {
    }
}
