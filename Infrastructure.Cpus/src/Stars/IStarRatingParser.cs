using System.IO;

namespace Infrastructure.Cpus.Stars
{
    /// <summary>
    /// Turns one rating file stream into a list. The parser takes over the stream and closes it.
    /// </summary>
    public interface IStarRatingParser
    {
        StarRatingList Parse(Stream stream);
    }
}
