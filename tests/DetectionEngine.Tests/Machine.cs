/*
 * Test fixture that describes a machine to the detection code. It writes a WMI XML file and an
 * NDIS answer file into a fresh temp folder and points DETECTIONENGINE_WMI_DATA and
 * DETECTIONENGINE_NDIS_DATA at them. It also records every HKLM key it sets, so Dispose can delete
 * those keys and the folder. Use one per test inside a using block.
 */
using System;
using System.IO;
using Microsoft.Win32;

namespace DetectionEngine.Tests
{
    /// <summary>
    /// A machine for a test: the WMI data file, NDIS answers and registry keys it describes.
    /// </summary>
    public sealed class Machine : IDisposable
    {
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "machine-" + Guid.NewGuid().ToString("N"));

        public Machine(string wmiInstances, string ndisAnswers = "")
        {
            Directory.CreateDirectory(_folder);
            File.WriteAllText(Path.Combine(_folder, "wmi.xml"), "<wmi>" + wmiInstances + "</wmi>");
            File.WriteAllText(Path.Combine(_folder, "ndis.txt"), ndisAnswers);
            Environment.SetEnvironmentVariable("DETECTIONENGINE_WMI_DATA", Path.Combine(_folder, "wmi.xml"));
            Environment.SetEnvironmentVariable("DETECTIONENGINE_NDIS_DATA", Path.Combine(_folder, "ndis.txt"));
        }

        public string Folder { get { return _folder; } }

        private readonly System.Collections.Generic.List<string> _keys = new System.Collections.Generic.List<string>();

        public void SetRegistry(string key, string name, string value)
        {
            // The key is recorded before it is created, so Dispose removes it even if SetValue
            // fails. Recording the same key twice is harmless, because DeleteSubKeyTree with false
            // ignores a key that is already gone.
            _keys.Add(key);
            using (var subKey = Registry.LocalMachine.CreateSubKey(key))
            {
                subKey.SetValue(name, value);
            }
        }

        public void Dispose()
        {
            foreach (var key in _keys)
            {
                Registry.LocalMachine.DeleteSubKeyTree(key, false);
            }
            Directory.Delete(_folder, true);
        }
    }
}
