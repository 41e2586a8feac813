/*
 * Fills Name, BuildNumber and Version from the Caption, BuildNumber and Version columns of
 * Win32_OperatingSystem, queried once in the constructor.
 */
using DetectionEngine.Core.Providers.Wmi;
using log4net;

namespace DetectionEngine.Core.OperatingSystem.RawInfo
{
    /// <summary>
    /// Contains operating system WMI info
    /// </summary>
    class OperatingSystemWmiInformation : IOperatingSystemWmiInformation
    {
        #region Private members

        private static readonly ILog Log = LogManager.GetLogger(typeof (OperatingSystemWmiInformation));

        #endregion

        public OperatingSystemWmiInformation()
        {
            const string strQuery = "select Caption,BuildNumber,Version from Win32_OperatingSystem";
            WmiQueryResultList results = WmiQuery.Execute(strQuery);
            // With no result rows, all three properties stay null and only a warning is logged;
            // construction still succeeds.
            if (results == null || results.Count == 0)
            {
                Log.Warn("WMI did not provide any information about the operating system.");                
                return;
            }
            // Only the first row is read, and a value that is not a string leaves its property
            // null because of the as cast.
            WmiQueryResult result = results[0];
            Name = result["Caption"] as string;
            BuildNumber = result["BuildNumber"] as string;
            Version = result["Version"] as string;
        }


        public string Name { get; private set; }

        public string BuildNumber { get; private set; }

        public string Version { get; private set; }
    }
}
