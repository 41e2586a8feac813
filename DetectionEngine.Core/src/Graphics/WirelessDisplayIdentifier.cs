/*
 * Decides whether Intel wireless display software is installed by walking the subkeys of the
 * Uninstall key under HKEY_LOCAL_MACHINE through direct advapi32 calls, reading each subkey's
 * DisplayName and testing it against a pattern. Both keys are opened with read access plus the
 * 64-bit view flag, so a 32-bit process on 64-bit Windows sees the same entries as a 64-bit one.
 * The search stops at the first matching display name.
 */
using System;
using System.Text;
using System.Runtime.InteropServices;
using System.Text.RegularExpressions;
using log4net;

namespace DetectionEngine.Core.Graphics
{
    /// <summary>
    /// Implements wireless display identification
    /// </summary>
    public class WirelessDisplayIdentifier
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(WirelessDisplayIdentifier));

        private const int NON_VOLATILE_REGISTRY = 0;
        private const int ERROR_SUCCESS = 0;
        private const uint HKEY_LOCAL_MACHINE = 0x80000002;
        private const int KEY_ALL_ACCESS = 0xF003F;
        private const int KEY_READ = 0x20019;
        private const int KEY_WOW64_64KEY = 0x0100;

        //these are the external calls to the registry
        [DllImport("advapi32.dll", CharSet = CharSet.Auto)]
        private static extern int RegOpenKeyEx(UIntPtr hKey, string subKey, int ulOptions, int samDesired, out UIntPtr hkResult);
        [DllImport("advapi32.dll")]
        static extern int RegEnumKeyEx(UIntPtr hkey, uint index, StringBuilder lpName, ref uint lpcbName, IntPtr reserved, IntPtr lpClass, IntPtr lpcbClass, out long lpftLastWriteTime);
        [DllImport("advapi32.dll", SetLastError = true, CharSet = CharSet.Unicode)]
        private static extern int RegQueryValueEx(UIntPtr hKey, string lpValueName, int lpReserved, out uint lpType, StringBuilder lpData, ref uint lpcbData);
        [DllImport("advapi32.dll", SetLastError = true)]
        public extern static int RegCloseKey(UIntPtr hKey);

        /// <summary>
        /// This function reads the display name from keys found in the registry
        /// </summary>
        /// <param name="keyName">Publisher Key</param>
        /// <returns>DisplayedName</returns>
        private static string ReadDisplayName(string keyName)
        {
            UIntPtr Hkey = UIntPtr.Zero;
            string path = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\" + keyName;
            string displayname = null;
            uint Reserved = 0;
            // A key that cannot be opened yields null and nothing is closed.
            if (RegOpenKeyEx(new UIntPtr(HKEY_LOCAL_MACHINE), path, NON_VOLATILE_REGISTRY, KEY_READ | KEY_WOW64_64KEY, out Hkey) == ERROR_SUCCESS)
            {
                uint dwType = 0;
                uint cbData = 0;
                //Get proper size of registry String
                RegQueryValueEx(Hkey, "DisplayName", 0, out dwType, null, ref cbData);

                StringBuilder sb = new StringBuilder((int)cbData);
                int ret = RegQueryValueEx(Hkey, "DisplayName", 0, out Reserved, sb, ref cbData);
                // If the second query fails, displayname stays null; the key is closed either way.
                if (ret == ERROR_SUCCESS)
                {
                    displayname = sb.ToString();
                }
                RegCloseKey(Hkey);                
            }            
            return displayname;
        }

        /// <summary>
        /// This function parses through all the publisher keys in the registry
        /// </summary>
        /// <returns></returns>
        public static bool IsWirelessDisplayInstalled()
        {
            // Intel, two to four arbitrary characters, Wireless, one non-word character, then
            // Display: "Intel(R) Wireless Display" matches with "(R) " as the four middle
            // characters.
            Regex RemoteDisplay = new Regex(@"Intel.{2,4}Wireless\WDisplay"); //don't want to match WidiTray!
            bool match = false;            
            UIntPtr Hkey = UIntPtr.Zero; 
            string path = @"SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"; 
            if (RegOpenKeyEx(new UIntPtr(HKEY_LOCAL_MACHINE), path, NON_VOLATILE_REGISTRY, KEY_READ | KEY_WOW64_64KEY, out Hkey) == ERROR_SUCCESS)
            {
                uint index = 0;
                StringBuilder sb = new StringBuilder(2000);

                int result;

                do
                {
                    long time = 0;
                    // Reset on each pass because RegEnumKeyEx overwrites it with the length of the
                    // name it returned.
                    uint sze = 2000;

                    // index is post-incremented, so subkeys are read in order 0, 1, 2 and so on
                    // until the call stops returning ERROR_SUCCESS.
                    result = RegEnumKeyEx(Hkey, index++, sb, ref sze, IntPtr.Zero, IntPtr.Zero, IntPtr.Zero, out time);
                    string key = sb.ToString();

                    string displayName = ReadDisplayName(key);
                    if (displayName != null)
                    {
                        if (RemoteDisplay.IsMatch(displayName))
                        {
                            Log.Debug("Match for wireless display found in key: " + key);
                            match = true;
                            break;
                        }
                    }

                } while (result == ERROR_SUCCESS);

                // Closed after the loop, including when it was left early through break.
                RegCloseKey(Hkey);
            }            
            return match;
        }  
    }
}
