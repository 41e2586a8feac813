namespace DetectionEngine.Core.Wireless
{
    /// <summary>
    /// A network card whose driver reports a wireless physical medium.
    /// </summary>
    internal class NdisWirelessCard
    {
        public NdisWirelessCard(string description, string deviceId, bool isWiMax)
        {
            Name = description;
            DeviceId = deviceId;
            WiMax = isWiMax;
        }

        public string Name { get; private set; }

        public string DeviceId { get; private set; }

        public bool WiMax { get; private set; }
    }
}
