/*
 * Runs a Win32_VideoController WMI query in the constructor and copies each row's name, video
 * processor, device id and adapter RAM into a WmiGraphicsCard, exposed as Adapters. No exception
 * handling is done here, so a failing query or conversion reaches whoever constructs this object.
 */
using System;
using System.Collections.Generic;
using DetectionEngine.Core.Providers.Wmi;

namespace DetectionEngine.Core.Graphics.RawInfo
{
    public class GraphicsWmiInformation : IGraphicsWmiInformation
    {
        public GraphicsWmiInformation()
        {
            var wmiCards = new List<WmiGraphicsCard>();

            var results = WmiQuery.Execute("select * from Win32_VideoController");
            foreach (WmiQueryResult card in results)
            {
                    // Convert.ToInt64 turns a null AdapterRAM into 0, and the string casts pass
                    // null columns through as null.
                    wmiCards.Add(new WmiGraphicsCard( (string)card["Name"], (string)card["VideoProcessor"] , (string)card["PNPDeviceID"], Convert.ToInt64(card["AdapterRAM"]))); 
            }

            Adapters = wmiCards;
        }

        public IEnumerable<WmiGraphicsCard> Adapters { get; private set; }
    }
    
    public class WmiGraphicsCard
    {
        public WmiGraphicsCard(string name, string processorName, string deviceId, long adapterRam)
        {
            Name = name;
            ProcessorName = processorName;
            DeviceId = deviceId;
            AdapterRam = adapterRam;
        }

        public string Name { get; private set; }
        public string ProcessorName { get; private set; }
        public string DeviceId { get; private set; }
        public long AdapterRam { get; private set; }
    }
}
