/*
 * Exposes the operating system's name, service pack, build, version, architecture and a version
 * enum by forwarding to two raw information sources. Name, BuildNumber and Version read from the
 * WMI source, while ServicePack and Architecture read from the environment source. Each source is
 * created lazily by its private property unless one was passed to the internal constructor.
 * OSVersion is worked out once from the process environment and then cached. Accept hands the
 * object to a visitor.
 */
using DetectionEngine.Core.OperatingSystem.RawInfo;
using System;

namespace DetectionEngine.Core.OperatingSystem
{
    public class DetectedOperatingSystem : IOperatingSystem
    {
        private IOperatingSystemEnvironmentInformation _envInfo;
        private IOperatingSystemWmiInformation _wmiInfo;
        /// <summary>
        /// Nullable so that "not computed yet" differs from a cached Unknown; once set, OSVersion
        /// stops calling GetOSVersion.
        /// </summary>
        private OSVersion? _osVersion;

        #region constructors

        /// <summary>
        /// Leaves both sources null, so the EnvInfo and WmiInfo properties build the real
        /// implementations the first time a member needs them.
        /// </summary>
        public DetectedOperatingSystem()
        {
        }

        /// <summary>
        /// Lets the raw information sources be supplied, for example in tests; the public
        /// constructor creates them on first use.
        /// </summary>
        internal DetectedOperatingSystem(IOperatingSystemEnvironmentInformation envInfo, IOperatingSystemWmiInformation wmiInfo)
        {
            _envInfo = envInfo;
            _wmiInfo = wmiInfo;
        }

        #endregion

        #region private members

        private IOperatingSystemEnvironmentInformation EnvInfo
        {
            get
            {
                // There is no locking, so two threads reading this at the same time for the first
                // time may each create a source; the last assignment is kept.
                if (_envInfo == null)
                {
                    _envInfo = new OperatingSystemEnvironmentInformation();
                }
                return _envInfo;
            }
        }

        private IOperatingSystemWmiInformation WmiInfo
        {
            get
            {
                // Same lazy pattern as EnvInfo; a source supplied through the internal constructor
                // is never replaced.
                if (_wmiInfo == null)
                {
                    _wmiInfo = new OperatingSystemWmiInformation();
                }
                return _wmiInfo;
            }
        }

        #endregion

        #region Implementation of IOperatingSystem

        public string Name
        {
            // Each read goes through to the WMI source, and nothing is cached at this level.
            get { return WmiInfo.Name; }
        }

        public string ServicePack
        {
            get { return EnvInfo.ServicePack; }
        }

        public string BuildNumber
        {
            get { return WmiInfo.BuildNumber; }
        }

        public string Version
        {
            get { return WmiInfo.Version; }
        }

        public int Architecture
        {
            get { return EnvInfo.Architecture; }
        }

        public void Accept(IVisitor visitor)
        {
            // The Visit overload is chosen at compile time from the static type of this, so the
            // visitor sees a DetectedOperatingSystem.
            visitor.Visit(this);
        }

        public OSVersion OSVersion
        {
            get
            {
                // HasValue is checked rather than comparing against Unknown, so an Unknown result
                // is also computed only once.
                if (!_osVersion.HasValue)
                {
                    _osVersion = GetOSVersion();
                }
                return _osVersion.Value;
            }
        }

        /// <summary>
        /// Reads the running process's environment on every call. Versions it does not recognise,
        /// such as NT 6.2 and later, give Unknown.
        /// </summary>
        public static OSVersion GetOSVersion()
        {
            switch (Environment.OSVersion.Platform)
            {
                case PlatformID.Win32S:
                    return OSVersion.Windows31;
                case PlatformID.Win32Windows:
                    // Only minors 0, 10 and 90 are recognised; any other minor breaks out to the
                    // final Unknown.
                    switch (Environment.OSVersion.Version.Minor)
                    {
                        case 0:
                            return OSVersion.Windows95;
                        case 10:
                            // SE has version of: Environment.OSVersion.Version.Revision = 2222A
                            if (Environment.OSVersion.Version.Revision.ToString() == "2222A")
                            {
                                return OSVersion.Windows98SE;
                            }
                            return OSVersion.Windows98;
                        case 90:
                            return OSVersion.WindowsME;
                    }
                    break;
                case PlatformID.Win32NT:
                    // Majors 3 and 4 ignore the minor number, while 5 and 6 use it, for example
                    // 5.1 gives WindowsXP and 6.1 gives Windows7.
                    switch (Environment.OSVersion.Version.Major)
                    {
                        case 3:
                            return OSVersion.WindowsNT351;
                        case 4:
                            return OSVersion.WindowsNT40;
                        case 5:
                            switch (Environment.OSVersion.Version.Minor)
                            {
                                case 0:
                                    return OSVersion.Windows2000;
                                case 1:
                                    return OSVersion.WindowsXP;
                                case 2:
                                    return OSVersion.Windows2003;
                            }
                            break;
                        case 6:
                            switch (Environment.OSVersion.Version.Minor)
                            {
                                case 0:
                                    return OSVersion.WindowsVista;
                                case 1:
                                    return OSVersion.Windows7;
                                case 2:
                                    // A 6.x minor other than 0, 1 or 2 also reaches Unknown,
                                    // through the break below.
                                    return OSVersion.Unknown;
                            }
                            break;
                    }
                    break;
                case PlatformID.WinCE:
                    return OSVersion.WindowsCE;
                case PlatformID.Unix:
                    return OSVersion.Unix;
            }
            // Reached by platforms not listed above and by unmatched versions, such as NT major 10
            // or Win32Windows minor 20.
            return OSVersion.Unknown;
        }

        #endregion
    }
}
