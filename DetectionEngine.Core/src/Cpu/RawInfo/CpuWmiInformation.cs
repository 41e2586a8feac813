/*
 * Reads the processor's name, manufacturer and description from the Win32_Processor WMI class in
 * the constructor and exposes them as read-only strings. Only the first returned row is used. An
 * empty result or an exception is logged rather than thrown, and leaves the properties null.
 */
using DetectionEngine.Core.Providers.Wmi;
using log4net;

namespace DetectionEngine.Core.Cpu.RawInfo
{
    internal class CpuWmiInformation : ICpuWmiInformation
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof (CpuWmiInformation));

        public CpuWmiInformation()
        {
            Log.Info("Loading CPU information from WMI...");
            
            Description = null;
            Manufacturer = null;
            Specification = null;
            try
            {
                // The mapping is not one to one: the WMI Name column fills Description, the WMI
                // Description column fills Specification, and Manufacturer maps directly.
                WmiQueryResultList results = WmiQuery.Execute("SELECT Name, Manufacturer, Description FROM Win32_Processor");
                // When two processors are reported, only results[0] is read, so the values
                // describe the first one.
                if (results.Count >= 1)
                {
                    var firstResult = results[0];
                    Description = firstResult.GetString("Name");
                    Manufacturer = firstResult.GetString("Manufacturer");
                    Specification = firstResult.GetString("Description");

                    Log.DebugFormat("WMI CPU information: Description = {0}, Manufacturer = {1}, Specification = {2}",
                                    Description, Manufacturer, Specification);

                    Log.Info("CPU information loaded successfully from WMI.");
                }
                else
                {
                    Log.Error("Error while loading CPU information from WMI. No results were returned.");
                }
            }
            catch (global::System.Exception exc)
            {
                Log.Error("Exception while loading CPU information from WMI.", exc);
            }
        }

        /// <summary>
        /// E.g. Intel(R) Core(TM) i7 CPU         Q 720  @ 1.60GHz
        /// </summary>
        public string Description { get; private set; }

        /// <summary>
        /// i.e. GenuineIntel, AuthenticAMD or CyrixInstead
        /// </summary>
        public string Manufacturer { get; private set; }

        public string Specification { get; private set; }
    }
}
