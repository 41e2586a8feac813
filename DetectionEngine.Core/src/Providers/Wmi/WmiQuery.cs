/*
 * Runs a WQL query, logs it at debug level, and copies each returned object into a list of row
 * wrappers.
 */
using System.Management;
using log4net;

namespace DetectionEngine.Core.Providers.Wmi
{
    /// <summary>
    /// Runs a WQL query against the local machine's WMI and returns its rows.
    /// </summary>
    public static class WmiQuery
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(WmiQuery));

        public static WmiQueryResultList Execute(string wql)
        {
            Log.DebugFormat("WMI query: {0}", wql);
            var results = new WmiQueryResultList();
            // The searcher and the collection are disposed when the loop ends, while each row
            // wrapper keeps its own reference to its object.
            using (var searcher = new ManagementObjectSearcher(wql))
            using (var objects = searcher.Get())
            {
                foreach (ManagementBaseObject managementObject in objects)
                {
                    results.Add(new WmiQueryResult(managementObject));
                }
            }
            return results;
        }
    }
}
