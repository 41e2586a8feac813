/*
 * Contract for one CPU model: its names, brand, star rating, form and power flags, clock speed,
 * and a name-match test.
 */
namespace Infrastructure.Cpus
{
    public interface ICpuModel
    {
        string DisplayName { get; }
        string Name { get; }
        int StarRating { get; }
        bool IsMobile { get; }
        Brand Brand { get; }
        bool ULV { get; }
        bool SmallFormFactor { get; }
        double ClockSpeed { get; }
        bool IsModel(string modelName);
    }
}
