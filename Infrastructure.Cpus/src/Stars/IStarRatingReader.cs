using System.IO;

namespace Infrastructure.Cpus.Stars
{
    /// <summary>
    /// Supplies rating files by name. Each name passed to Read comes from ListNames.
    /// </summary>
    public interface IStarRatingReader
    {
        string[] ListNames();

        Stream Read(string name);
    }
}
