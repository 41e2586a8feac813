/*
 * A list of known cards that can find the entry matching an adapter's full device id.
 */
using System.Collections.Generic;
using System;

namespace DetectionEngine.Core.Graphics.ThirdPartyLookup
{
    public class GraphicsList : List<GraphicsCard>
    {
        public GraphicsCard FindByDeviceId(string deviceId)
        {
            if(deviceId == null || deviceId == string.Empty)
            {
                return null;
            }
            // Returns the first entry, in list order, whose DeviceId is contained in the given id,
            // or null if none matches.
            return Find(delegate(GraphicsCard g) { return deviceId.Contains(g.DeviceId); });
        }
    }
}
