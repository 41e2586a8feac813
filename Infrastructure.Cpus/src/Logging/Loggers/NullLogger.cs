/*
 * Implements the logger interface with empty methods and IsDebugEnabled false, so code holding it
 * can log unconditionally while nothing is written or formatted.
 */
using System;

namespace Infrastructure.Logging.Loggers
{
    /// <summary>
    /// Discards every message.
    /// </summary>
    public class NullLogger : ILogger
    {
        public bool IsDebugEnabled { get { return false; } }
        public void Debug(string message) { }
        public void Debug(string format, params object[] args) { }
        public void Warn(string message) { }
        public void ErrorFormat(Exception exception, string format, params object[] args) { }
    }
}
