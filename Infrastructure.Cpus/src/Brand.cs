/*
 * Brands for CPU families, models and star ratings; star rating files name them by member name.
 */
namespace Infrastructure.Cpus
{
    public enum Brand
    {
        None = 2,
        Atom = 4,
        Celeron = 6,
        Core2Duo = 8,
        Core2Extreme = 16,
        Core2Quad = 18,
        Core2Solo = 20,
        CoreI5 = 22,
        CoreI7 = 24,
        CoreI7Extreme = 32,
        Pentium = 34,
        CoreI3 = 36
    }
}
