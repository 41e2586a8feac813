/*
 * Finds the machine's wireless network adapters and matches them to known models.
 * GetWirelessAdapters takes every WMI Win32_NetworkAdapter that has a PnP device id. It keeps
 * those whose device id contains the registry ComponentId of an adapter that NDIS reports as
 * wireless LAN, native 802.11 or WiMax. The adapter is looked up through its service name. If NDIS
 * yields no wireless card, or a registry read throws SecurityException, it instead keeps adapters
 * whose description contains wireless keywords. IdentifyWirelessAdapter separately tests each
 * concrete public IWirelessModel type in the Infrastructure.Wireless assembly; each type is
 * instantiated once and cached in static fields.
 */
using System;
using System.Collections.Generic;
using Infrastructure.Wireless;
using log4net;
using Microsoft.Win32;
using System.Security;
using Infrastructure.Wireless;
using DetectionEngine.Core.Providers.Ndis;
using DetectionEngine.Core.Providers.Wmi;

namespace DetectionEngine.Core.Wireless
{
    internal class WirelessIdentifier
    {
        private static readonly ILog Log = LogManager.GetLogger(typeof(WirelessIdentifier));

        /// <summary>
        /// Both caches are filled on first use and then kept for the life of the process.
        /// </summary>
        private static Type[] _infrastructureTypes = null;
        private static List<IWirelessModel> _availableModels = null;

        internal static Type[] InfrastructureTypes
        {
            get
            {
                if (_infrastructureTypes == null)
                {
                    // Takes all types of the assembly that defines IWirelessModel, loaded once.
                    var assembly = global::System.Reflection.Assembly.GetAssembly(typeof(Infrastructure.Wireless.IWirelessModel));
                    _infrastructureTypes = assembly.GetTypes();
                }
                return _infrastructureTypes;
            }
        }

        internal static IEnumerable<IWirelessModel> AvailableModels
        {
            get
            {
                if (_availableModels == null)
                {
                    _availableModels = new List<IWirelessModel>();
                    foreach (var type in InfrastructureTypes)
                    {
                        // GetInterface matches by simple name only. CreateInstance needs a public
                        // parameterless constructor. The as-cast drops any instance that does not
                        // implement Infrastructure's IWirelessModel.
                        if ((type.GetInterface("IWirelessModel") != null) && !type.IsAbstract && type.IsPublic)
                        {
                            var model = Activator.CreateInstance(type) as IWirelessModel;
                            if(model != null)
                                _availableModels.Add(model);
                        }
                    }
                }
                // List order follows GetTypes, and that order decides which model wins in
                // IdentifyWirelessAdapter.
                return _availableModels;
            }
        }

        public static List<IWirelessAdapter> GetWirelessAdapters()
        {
            var adapters = new List<IWirelessAdapter>();
            // The WMI query runs outside the try, so its exceptions reach the caller.
            var wirelessFromWmi = GetWirelessFromWmi();
            try
            {
                // Using NDIS card information (if available), filter the wireless cards retrieved from WMI.
                var wirelessFromNdis = FilterCardsUsingRegistryAndNdis(wirelessFromWmi);
                // Null means NDIS found no wireless card at all. An empty list means NDIS found
                // some, but none matched a WMI adapter; it is returned as is, with no fallback to
                // string scanning.
                adapters = wirelessFromNdis == null ? FilterCardsUsingStringScanning(wirelessFromWmi) : wirelessFromNdis;
            }
            catch (SecurityException se)
            {
                // Registry reads denied by security fall back to name scanning.
                Log.Error("Cannot access wireless provider information from registry. Using basic string scanning of wireless name for identification.", se);
                adapters = FilterCardsUsingStringScanning(wirelessFromWmi);
            }
            return adapters;
        }

        private static List<IWirelessAdapter> GetWirelessFromWmi()
        {
            var cards = new List<IWirelessAdapter>();
            var results = WmiQuery.Execute("select * from Win32_NetworkAdapter");
            
            foreach (var result in results)
            {
                var name = (string)result["Description"];
                var deviceId = (string)result["PNPDeviceID"];

                // Adapters without a PnP device id are dropped. This also keeps DeviceId non-null
                // for the NDIS substring match.
                if (deviceId == null) continue;

                var manufacturer = (string)result["Manufacturer"];
                // A blank manufacturer becomes Intel only if the description contains Intel,
                // case-sensitively; otherwise it stays null or empty.
                if (manufacturer == null || manufacturer == string.Empty)
                {
                    if (name != null && name.Contains("Intel"))
                    {
                        manufacturer = "Intel";
                    }
                }

                Log.DebugFormat("Possible wireless card retrieved from WMI: Manufacturer = {0}, Name = {1}, DeviceId = {2}",
                                manufacturer,
                                name,
                                deviceId);

                cards.Add(new DetectedWirelessAdapter(manufacturer, name, deviceId));
            }

            return cards;
        }

        private static List<IWirelessAdapter> FilterCardsUsingStringScanning(IEnumerable<IWirelessAdapter> wmiWireless)
        {
            var cards = new List<IWirelessAdapter>();
            foreach (var wmi in wmiWireless)
            {
                if (wmi.Name == null) continue;
                // Upper-casing makes the keyword match case-insensitive. For example, "Dual Band
                // Wireless-AC" matches on WIRELESS.
                var name = wmi.Name.ToUpper();
                if (name.Contains("WIRELESS") || name.Contains("WIFI") || name.Contains("802.11") || name.Contains("CENTRINO"))
                {
                    cards.Add(wmi);
                }
            }

            return cards;
        }

        private static List<IWirelessAdapter> FilterCardsUsingRegistryAndNdis(IEnumerable<IWirelessAdapter> wmiWireless)
        {
            var ndisCards = GetWirelessCardsFromNdis();
            if (ndisCards.Count == 0) return null;

            var cards = new List<IWirelessAdapter>();
            // The loop casts each item to DetectedWirelessAdapter, as GetWirelessFromWmi creates
            // them. IsWiMaxCapable is set on that same object.
            foreach (DetectedWirelessAdapter wmi in wmiWireless)
            {
                foreach (var ndis in ndisCards)
                {
                    // A substring match on upper-cased values: a PNPDeviceID such as
                    // PCI\VEN_X&DEV_Y&SUBSYS_Z\4&1 contains the ComponentId pci\ven_x&dev_y. The
                    // break stops at the first NDIS match, so each WMI adapter is added at most
                    // once.
                    if (ndis.DeviceId != null && wmi.DeviceId.ToUpperInvariant().Contains(ndis.DeviceId.ToUpperInvariant()))
                    {
                        Log.DebugFormat("Found wireless card: {0}, Device Id: {1}", ndis.Name, ndis.DeviceId);
                        wmi.IsWiMaxCapable = ndis.WiMax;
                        cards.Add(wmi);
                        break;
                    }
                }
            }

            return cards;
        }

        private static List<NdisWirelessCard> GetWirelessCardsFromNdis()
        {
            var cards = new List<NdisWirelessCard>();

            // Each subkey describes one installed card through Description and ServiceName. A
            // missing key returns an empty list, which the caller treats as no NDIS information.
            var rtParentKey = Registry.LocalMachine.OpenSubKey(@"SOFTWARE\MIcrosoft\Windows Nt\CurrentVersion\NetworkCards");
            if (rtParentKey == null)
            {
                Log.Debug("No network cards found.");
                return cards;
            }

            var keyNames = rtParentKey.GetSubKeyNames();

            foreach (var subKeyName in keyNames)
            {
                var rtSubKey = rtParentKey.OpenSubKey(subKeyName);
                if (rtSubKey == null) continue;

                var description = (string)rtSubKey.GetValue("Description");
                var serviceName = (string)rtSubKey.GetValue("ServiceName");

                try
                {
                    INdisQuery query = new NdisQuery();
                    // Asks NDIS for the adapter's physical medium, addressed by its service name.
                    var lanType = query.RunQuery<OID_GEN_PHYSICAL_MEDIUM_RESULT>(serviceName, OID_Query.OID_GEN_PHYSICAL_MEDIUM);
                    switch (lanType)
                    {
                        // These three media count as wireless; only WiMax sets the WiMax flag.
                        case OID_GEN_PHYSICAL_MEDIUM_RESULT.NdisPhysicalMediumWirelessLan:
                        case OID_GEN_PHYSICAL_MEDIUM_RESULT.NdisPhysicalMediumNative802_11: //WindowsVista and on.
                        case OID_GEN_PHYSICAL_MEDIUM_RESULT.NdisPhysicalMediumWiMax:
                            // The id is null when no class subkey matches. Such a card then never
                            // matches a WMI adapter, because of the null check in the filter.
                            var deviceId = GetDeviceId(serviceName);
                            Log.DebugFormat("{0} - Identified as wireless adapter. Type: {1}, DeviceId: {2}", description, lanType, deviceId);

                            cards.Add(new NdisWirelessCard(description, deviceId, lanType == OID_GEN_PHYSICAL_MEDIUM_RESULT.NdisPhysicalMediumWiMax));
                            break;
                        default:
                            Log.DebugFormat("{0} - Not a wireless adapter.", description);
                            break;
                    }
                }
                catch (NDisWin32Exception e)
                {
                    // Both branches only log, so a card whose query fails is left out of the list.
                    if (e.Win32ErrorCode == Win32ErrorCode.ERROR_INVALID_FUNCTION ||
                        e.Win32ErrorCode == Win32ErrorCode.ERROR_INVALID_PARAMETER)
                    {
                        Log.Debug(string.Format("{0} - Not a wireless adapter.", description), e);
                    }
                    else
                    {
                        Log.Debug(string.Format("{0} - Not a wireless adapter or card does not exist.", description), e);
                    }
                }
                catch (NDisException e)
                {
                    // Other NDIS failures are also treated as not wireless.
                    Log.Debug(string.Format("{0} - Not a wireless adapter or error.", description), e);
                }
                rtSubKey.Close();
            }
            return cards;
        }

        private static string GetDeviceId(string lanId)
        {
            // Each subkey of this class key holds NetCfgInstanceId, the value matched against the
            // service name, and ComponentId.
            var key = Registry.LocalMachine.OpenSubKey(@"SYSTEM\CurrentControlSet\Control\Class\{4D36E972-E325-11CE-BFC1-08002bE10318}");
            if (key == null)
            {
                Log.DebugFormat("No network card device ids found for: {0}", lanId);
                return null;
            }

            var keyNames = key.GetSubKeyNames();

            foreach (var subKeyName in keyNames)
            {
                var subKey = key.OpenSubKey(subKeyName);
                if (subKey == null) continue;
                try
                {
                    var netCfgInstanceId = (string)subKey.GetValue("NetCfgInstanceId", null);
                    Log.DebugFormat("Comparing NetCfgInstanceId {0} with ServiceName {1}", netCfgInstanceId, lanId);
                    // Compared case-insensitively. The first matching subkey wins and its
                    // ComponentId, possibly null, is returned. The finally closes the subkey on
                    // both continue and return.
                    if (netCfgInstanceId == null || !lanId.Equals(netCfgInstanceId, StringComparison.InvariantCultureIgnoreCase)) continue;

                    return (string)subKey.GetValue("ComponentId", null);
                }
                finally
                {
                    subKey.Close();
                }
            }
            Log.DebugFormat("No network card device ids found for: {0}", lanId);
            return null;
        }

        /// <summary>
        /// Returns the first cached model whose IsModel accepts the adapter name. Manufacturer and
        /// deviceId serve only for logging. Returns null when no model matches.
        /// </summary>
        public static IWirelessModel IdentifyWirelessAdapter(string manufacturer, string name, string deviceId)
        {
            foreach (var wirelessModel in AvailableModels)
            {
                if (wirelessModel.IsModel(name))
                {
                    Log.InfoFormat("Wireless model successfully identified: {0}", wirelessModel.DisplayName);
                    return wirelessModel;
                }
            }
            Log.WarnFormat("Wireless model could not be identified: Manufacturer = {0}, Name = {1}, DeviceId = {2}", manufacturer, name, deviceId);
            return null;
        }
    }
}
