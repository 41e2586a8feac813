using System;

namespace Infrastructure.Signing
{
    /// <summary>
    /// Thrown when a signed file's signature does not match its content.
    /// </summary>
    public class InvalidSignatureException : Exception
    {
        public InvalidSignatureException(string message) : base(message) { }
    }
}
