using System;

namespace Infrastructure.Cpus.Stars
{
    /// <summary>
    /// Thrown when a rating list's header line or dates cannot be read.
    /// </summary>
    public class StarRatingFileInvalidException : Exception
    {
        public StarRatingFileInvalidException(string message) : base(message) { }
        public StarRatingFileInvalidException(string message, Exception innerException) : base(message, innerException) { }
    }
}
