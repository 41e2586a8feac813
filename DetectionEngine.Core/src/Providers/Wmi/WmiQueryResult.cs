using System.Management;

namespace DetectionEngine.Core.Providers.Wmi
{
    /// <summary>
    /// One row of a WMI query: the raw property values by name.
    /// </summary>
    public class WmiQueryResult
    {
        private readonly ManagementBaseObject _managementObject;

        internal WmiQueryResult(ManagementBaseObject managementObject)
        {
            _managementObject = managementObject;
        }

        /// <summary>
        /// The raw value, or null for a null property.
        /// </summary>
        public object this[string propertyName]
        {
            get { return _managementObject[propertyName]; }
        }

        /// <summary>
        /// The value as a string, or null for a null property.
        /// </summary>
        public string GetString(string propertyName)
        {
            var value = this[propertyName];
            return value == null ? null : value.ToString();
        }
    }
}
