/*
 * Turns the raw WMI adapter list into IGraphicCard objects. Each adapter with a device id first
 * gets a manufacturer from its device id or, failing that, from its name. Adapters judged
 * GraphicsManufacturer.Intel are classified by the device id tables and get a fixed display name
 * and memory figure. All other adapters are looked up in a table of known cards loaded from the
 * "Graphics" folder under the application base directory. The table is static and is loaded on
 * first use, then shared by every later call, so its files are read at most once per process.
 */
using System;
using System.Collections.Generic;
using System.IO;
using DetectionEngine.Core.Graphics.RawInfo;
using DetectionEngine.Core.Graphics.ThirdPartyLookup;
using DetectionEngine.Core.OperatingSystem;

namespace DetectionEngine.Core.Graphics
{
    public static class GraphicsIdentifier
    {
        static IGraphicsReader _graphicsReader;
        static IGraphicsParser _graphicsParser;

        static GraphicsList _graphicsList;
        /// <summary>
        /// Reads every file the reader lists, in the order listed, and appends each parsed list. On
        /// duplicate device ids, FindByDeviceId therefore returns the entry from the earlier file.
        /// </summary>
        static GraphicsList GraphicsList
        {
            get
            {
                if (_graphicsList == null)
                {
                    // An exception from the reader or the parser is not caught here and propagates
                    // to the caller.
                    _graphicsList = new GraphicsList();

                    _graphicsReader = new SecureGraphicsReader(
                        Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Graphics")
                    );
                    _graphicsParser = new CsvGraphicsParser();

                    var files = _graphicsReader.ListNames();
                    Stream fileStream;

                    foreach (var file in files)
                    {
                        // The parser closes each stream in its own finally block, so no close is
                        // needed here.
                        fileStream = _graphicsReader.Read(file);
                        _graphicsList.AddRange(_graphicsParser.Parse(fileStream));
                    }
                }
                return _graphicsList;
            }
        }

        /// <summary>
        /// Device id fragments for each Intel graphics ability. They are matched as substrings of
        /// the adapter's device id, so any text around them in the full id does not affect the
        /// match.
        /// </summary>
        private static class IntelGraphicsDeviceIds
        {
            public static readonly string[] G45 = { "VEN_8086&DEV_2E22", "VEN_8086&DEV_2E23" };
            public static readonly string[] GM45 = { "VEN_8086&DEV_2A40", "VEN_8086&DEV_2A41", "VEN_8086&DEV_2A42", "VEN_8086&DEV_2A43" };
            public static readonly string[] GMA = { "VEN_8086&DEV_0046", "VEN_8086&DEV_0042" };
            public static readonly string[] HD2000 = { "VEN_8086&DEV_0106", "VEN_8086&DEV_0102", "VEN_8086&DEV_010A" };
            public static readonly string[] HD3000 = { "VEN_8086&DEV_0116", "VEN_8086&DEV_0112", "VEN_8086&DEV_0126", "VEN_8086&DEV_0122" };
        }

        /// <summary>
        /// Returns one card per adapter with a non-empty device id, in WMI order. Adapters without
        /// a device id are dropped, so the result can be shorter than wmiInfo.Adapters, or empty.
        /// </summary>
        public static IList<IGraphicCard> GetGraphicsCards(IGraphicsWmiInformation wmiInfo, IOperatingSystem operatingSystem)
        {
            var graphicsCards = new List<IGraphicCard>();

            GraphicsManufacturer manufacturer;
            IntelGraphicsAbility intelGraphicsAbility;
            string intelHdDisplayName;
            long intelAdapterRam;
            GraphicsCard normalCards;
            string normalCardName;
            int microsoftIndex;

            foreach (var card in wmiInfo.Adapters)
            {
                if (card.DeviceId != null && card.DeviceId != string.Empty)
                {
                    manufacturer = IdentifyManufacturer(card.DeviceId, card.Name);

                    intelGraphicsAbility = IntelGraphicsAbility.None;

                    // Adapters with the Intel manufacturer are always reported as integrated and
                    // never consult the lookup table.
                    if (manufacturer == GraphicsManufacturer.Intel)
                    {
                        if (manufacturer == GraphicsManufacturer.Intel)
                        {
                            intelGraphicsAbility = IdentifyIntelGraphicsAbility(card.DeviceId, card.Name);
                        }

                        intelHdDisplayName = null;
                        intelAdapterRam = card.AdapterRam;
                        // Every branch below replaces the memory size reported by WMI, so
                        // card.AdapterRam never reaches an Intel card.
                        switch (intelGraphicsAbility)
                        {
                            // An unrecognised Intel device (ability None) gets a generic name and
                            // 268435456 bytes, which shows as 256 MB.
                            default:
                                intelHdDisplayName = "Intel® Integrated Graphics";
                                intelAdapterRam = 268435456;
                                break;
                            case IntelGraphicsAbility.G45:
                            case IntelGraphicsAbility.GM45:
                            case IntelGraphicsAbility.GMA:
                            case IntelGraphicsAbility.HD2000:
                            case IntelGraphicsAbility.HD3000:
                                // Known abilities get 1073741824 bytes (1024 MB) on Windows 7 and
                                // Vista, and 1825361101 bytes (about 1740.8 MB) for any other
                                // OSVersion value. operatingSystem is dereferenced only here, so
                                // it must be non-null whenever a known Intel adapter is present.
                                if (operatingSystem.OSVersion == OSVersion.Windows7 || operatingSystem.OSVersion == OSVersion.WindowsVista)
                                {
                                    intelAdapterRam = 1073741824;
                                }
                                else
                                {
                                    intelAdapterRam = 1825361101;
                                }
                                intelHdDisplayName = "Intel® HD Graphics";
                                break;
                        }

                        graphicsCards.Add(
                            new DetectedGraphicCard(
                                intelGraphicsAbility,
                                manufacturer,
                                card.Name,
                                intelHdDisplayName,
                                intelAdapterRam,
                                true)
                            );
                    }
                    else
                    {
                        // Other adapters are matched against the static table by device id. A hit
                        // supplies the display name, manufacturer and integrated flag, while the
                        // WMI name and memory size are kept.
                        normalCards = GraphicsList.FindByDeviceId(card.DeviceId);
                        if (normalCards != null)
                        {
                            graphicsCards.Add(
                                new DetectedGraphicCard(
                                    IntelGraphicsAbility.None,
                                    normalCards.Manufacturer,
                                    card.Name,
                                    normalCards.Description,
                                    card.AdapterRam, normalCards.Integrated));
                        }
                        else
                        {
                            // With no table entry, the WMI name serves as both name and display
                            // name after any WDDM suffix is cut off. For example, "Display Adapter
                            // (Microsoft Corporation WDDM 1.1)" becomes "Display Adapter". Such
                            // cards are marked not integrated and keep the manufacturer derived
                            // above, which may be Other.
                            normalCardName = card.Name;
                            //Virtual Machines might add this to the card name
                            if (normalCardName != null && normalCardName.Contains("(Microsoft Corporation WDDM"))
                            {
                                microsoftIndex = normalCardName.IndexOf("(Microsoft Corporation WDDM");
                                normalCardName = normalCardName.Substring(0, microsoftIndex).Trim();
                            }

                            graphicsCards.Add(
                                new DetectedGraphicCard(
                                    IntelGraphicsAbility.None, manufacturer,
                                    normalCardName, normalCardName, 
                                    card.AdapterRam, false));
                        }
                    }
                }
            }
            return graphicsCards;
        }

        /// <summary>
        /// Vendor codes in the device id take priority over the name and are tried in the order
        /// written. Only when none matches are case-sensitive name substrings checked, so a device
        /// id containing "VEN_1002" gives ATI whatever the name says.
        /// </summary>
        private static GraphicsManufacturer IdentifyManufacturer(string deviceId, string cardName)
        {
            if (deviceId.Contains("VEN_8086"))
            {
                return GraphicsManufacturer.Intel;
            }
            if (deviceId.Contains("VEN_1002"))
            {
                return GraphicsManufacturer.ATI;
            }
            if (deviceId.Contains("VEN_1039"))
            {
                return GraphicsManufacturer.SiS;
            }
            if (deviceId.Contains("VEN_10DE"))
            {
                return GraphicsManufacturer.NVidia;
            }

            if(cardName == null)
            {
                return GraphicsManufacturer.Other;
            }
            // NVIDIA is tested before ATI, so a name containing both becomes NVidia. Because the
            // checks are case-sensitive, "nvidia" is not matched.
            if (cardName.Contains("NVIDIA"))
            {
                return GraphicsManufacturer.NVidia;
            }
            if (cardName.Contains("ATI"))
            {
                return GraphicsManufacturer.ATI;
            }
            if (cardName.Contains("Intel"))
            {
                return GraphicsManufacturer.Intel;
            }

            return GraphicsManufacturer.Other;
        }

        /// <summary>
        /// Tries the tables in the order G45, GM45, GMA, HD2000, HD3000, and the first substring
        /// hit wins. deviceId must be non-null, which GetGraphicsCards ensures. An adapter that
        /// matches no table returns None and takes the generic branch in GetGraphicsCards.
        /// </summary>
        private static IntelGraphicsAbility IdentifyIntelGraphicsAbility(string deviceId, string cardName)
        {
            foreach (var g45 in IntelGraphicsDeviceIds.G45)
            {
                if (deviceId.Contains(g45))
                {
                    return IntelGraphicsAbility.G45;
                }
            }

            foreach (var gm45 in IntelGraphicsDeviceIds.GM45)
            {
                if (deviceId.Contains(gm45))
                {
                    return IntelGraphicsAbility.GM45;
                }
            }
            
            foreach (var gma in IntelGraphicsDeviceIds.GMA)
            {
                // The name check does not depend on the loop variable, so a card with this exact
                // name is GMA whatever its device id. A null card name never matches the name
                // check.
                if (deviceId.Contains(gma) || string.Equals(cardName, "Intel(R) Graphics Media Accelerator HD"))
                {
                    return IntelGraphicsAbility.GMA;
                }
            }

            foreach (var hd2000 in IntelGraphicsDeviceIds.HD2000)
            {
                if (deviceId.Contains(hd2000))
                {
                    return IntelGraphicsAbility.HD2000;
                }
            }

            foreach (var hd3000 in IntelGraphicsDeviceIds.HD3000)
            {
                if (deviceId.Contains(hd3000))
                {
                    return IntelGraphicsAbility.HD3000;
                }
            }

            return IntelGraphicsAbility.None;
        }
    }
}
