/*
 * Marker contract for a model that reports a second-generation flag.
 */
namespace Infrastructure.Cpus
{
    public interface ISecondGeneration
    {
        bool SecondGeneration { get; }
    }
}
