using System;

namespace Infrastructure.Logging
{
    /// <summary>
    /// The logging calls made by the infrastructure libraries.
    /// </summary>
    public interface ILogger
    {
        bool IsDebugEnabled { get; }
        void Debug(string message);
        void Debug(string format, params object[] args);
        void Warn(string message);
        void ErrorFormat(Exception exception, string format, params object[] args);
    }
}
