/*
 * Holds one entry of the known graphics card table: description, device id fragment, manufacturer
 * and integrated flag. The constructor fixes all values, and GraphicsList matches the device id as
 * a substring of a real adapter's id.
 */
namespace DetectionEngine.Core.Graphics.ThirdPartyLookup
{
    public class GraphicsCard
    {
        public GraphicsCard(string description, string deviceId, GraphicsManufacturer manufacturer, bool integrated)
        {
            Description= description;
            DeviceId = deviceId;
            Manufacturer = manufacturer;
            Integrated = integrated;
        }

        public string Description { get; private set; }
        public string DeviceId { get; private set; }
        public GraphicsManufacturer Manufacturer { get; private set; }
        public bool Integrated { get; private set; }
    }
}
