namespace Infrastructure.Cpus.Stars
{
    /// <summary>
    /// Rates a CPU, returning 0 when no rating is known.
    /// </summary>
    public interface IStarRater
    {
        int RateCpu(ICpuModel cpu);
    }
}
