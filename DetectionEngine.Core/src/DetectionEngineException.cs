/*
 * Defines an exception type carrying a message, and optionally the exception that caused it.
 */
using System;

namespace DetectionEngine.Core
{
    public class DetectionEngineException : Exception
    {
        public DetectionEngineException(string msg)
            : base(msg)
        {
        }

        /// <summary>
        /// Keeps the causing exception as InnerException, preserving its stack trace.
        /// </summary>
        public DetectionEngineException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
