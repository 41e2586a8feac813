namespace Infrastructure.Cpus.CoreI5
{
    /// <summary>
    /// A model of the CoreI5 family.
    /// </summary>
    public interface ICoreI5CpuModel : ICpuModel
    {
    }
}
