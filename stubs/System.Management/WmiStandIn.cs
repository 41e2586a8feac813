// STAND-IN for Windows Management Instrumentation (System.Management), which Mono does not implement.
// Only the members that DetectionEngine.Core's WmiQuery calls are here. A WQL query
// "SELECT a, b FROM Class" (or "select * from Class") is answered from an XML file of class
// instances named by the environment variable DETECTIONENGINE_WMI_DATA:
//   <wmi>
//     <Win32_Processor Name="Intel(R) Core(TM) i5 CPU M 520 @ 2.40GHz" Manufacturer="GenuineIntel" />
//     ...
//   </wmi>
// Each element is one instance of the class its name gives; its attributes are the properties.
using System.Collections;
using System.Collections.Generic;
using System.Text.RegularExpressions;
using System.Xml;

namespace System.Management
{
    public class ManagementBaseObject
    {
        private readonly IDictionary<string, object> _properties;

        internal ManagementBaseObject(IDictionary<string, object> properties)
        {
            _properties = properties;
        }

        /// <summary>The property's value, or null where the instance has none.</summary>
        public object this[string propertyName]
        {
            get
            {
                object value;
                return _properties.TryGetValue(propertyName, out value) ? value : null;
            }
        }
    }

    public class ManagementException : SystemException
    {
        public ManagementException(string message) : base(message) { }
    }

    public class ManagementObjectCollection : IEnumerable, IDisposable
    {
        private readonly List<ManagementBaseObject> _objects;

        internal ManagementObjectCollection(List<ManagementBaseObject> objects)
        {
            _objects = objects;
        }

        public int Count { get { return _objects.Count; } }

        public IEnumerator GetEnumerator()
        {
            return _objects.GetEnumerator();
        }

        public void Dispose() { }
    }

    public class ManagementObjectSearcher : IDisposable
    {
        public const string DataVariable = "DETECTIONENGINE_WMI_DATA";

        private static readonly Regex Wql = new Regex(@"^\s*select\s+(?<list>.+?)\s+from\s+(?<class>\w+)\s*$",
                                                      RegexOptions.IgnoreCase);
        private readonly string _query;

        public ManagementObjectSearcher(string queryString)
        {
            _query = queryString;
        }

        public ManagementObjectCollection Get()
        {
            var match = Wql.Match(_query);
            if (!match.Success)
            {
                throw new ManagementException("Invalid query: " + _query);
            }
            var file = Environment.GetEnvironmentVariable(DataVariable);
            if (string.IsNullOrEmpty(file))
            {
                throw new ManagementException(DataVariable + " does not name a WMI data file.");
            }

            var selected = new List<string>();
            foreach (var name in match.Groups["list"].Value.Split(','))
            {
                selected.Add(name.Trim());
            }
            var all = selected.Count == 1 && selected[0] == "*";

            var doc = new XmlDocument();
            doc.Load(file);
            var objects = new List<ManagementBaseObject>();
            foreach (XmlNode node in doc.DocumentElement.ChildNodes)
            {
                if (node.NodeType != XmlNodeType.Element ||
                    !node.Name.Equals(match.Groups["class"].Value, StringComparison.OrdinalIgnoreCase))
                {
                    continue;
                }
                var properties = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                foreach (XmlAttribute attribute in node.Attributes)
                {
                    if (all || selected.Exists(name => name.Equals(attribute.Name, StringComparison.OrdinalIgnoreCase)))
                    {
                        properties[attribute.Name] = attribute.Value;
                    }
                }
                objects.Add(new ManagementBaseObject(properties));
            }
            return new ManagementObjectCollection(objects);
        }

        public void Dispose() { }
    }
}
