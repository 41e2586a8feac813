/*
 * Reports the service pack from Environment.OSVersion on every read, and the operating system
 * bitness, 32 or 64, worked out once from environment variables and cached.
 */
using System;

namespace DetectionEngine.Core.OperatingSystem.RawInfo
{
    public class OperatingSystemEnvironmentInformation : IOperatingSystemEnvironmentInformation
    {
        #region Implementation of IOperatingSystemEnvironmentInformation

        public string ServicePack
        {
            get { return Environment.OSVersion.ServicePack; }
        }

        int? _architecture = null;
        public int Architecture
        {
            get
            {
                if (_architecture == null)
                {
                    // Checking for os architecture 
                    String osArchitecture =
                        Environment.GetEnvironmentVariable("PROCESSOR_ARCHITECTURE");
                    // Checking for the 32-bit Program Files folder of 64-bit Windows
                    String programFilesX86 = Environment.GetEnvironmentVariable("ProgramFiles(x86)");
                    // Starts at 32. Either a PROCESSOR_ARCHITECTURE containing 64, such as AMD64,
                    // or any non-empty ProgramFiles(x86) variable raises it to 64, so a process
                    // that sees x86 as its architecture on 64-bit Windows still reports 64.
                    _architecture = 32;

                    if (osArchitecture != null && osArchitecture != String.Empty &&
                        osArchitecture.Contains("64"))
                    {
                        _architecture = 64;
                    }

                    if (programFilesX86 != null && programFilesX86 != String.Empty)
                    {
                        _architecture = 64;
                    }
                }
                return (int)_architecture;
            }
        }

        #endregion
    }
}
