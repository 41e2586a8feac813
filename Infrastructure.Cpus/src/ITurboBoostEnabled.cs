/*
 * Contract for a model that reports a maximum turbo frequency.
 */
namespace Infrastructure.Cpus
{
    public interface ITurboBoostEnabled
    {
        double MaxTurboFrequency { get; }
    }
}
