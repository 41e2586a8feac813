namespace Infrastructure.Cpus.Atom
{
    /// <summary>
    /// A model of the Atom family.
    /// </summary>
    public interface IAtomCpuModel : ICpuModel
    {
    }
}
