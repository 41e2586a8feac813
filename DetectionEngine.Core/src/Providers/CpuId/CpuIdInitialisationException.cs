/*
 * Exception that carries the message built when CPU-ID SDK initialisation reports an error.
 */
using System;

namespace DetectionEngine.Core.Providers.CpuId
{
    internal class CpuIdInitialisationException : Exception
    {
        public CpuIdInitialisationException(string errorMessage) : base(errorMessage)
        {
            
        }
    }
}
