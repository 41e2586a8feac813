/*
 * Holds one detected display adapter as an immutable value. Every property is set by the
 * constructor, and the card accepts a visitor.
 */
namespace DetectionEngine.Core.Graphics
{
    public class DetectedGraphicCard : IGraphicCard
    {
        public void Accept(IVisitor visitor)
        {
            visitor.Visit(this);
        }

        public DetectedGraphicCard(IntelGraphicsAbility intelGraphicsAbility, GraphicsManufacturer manufacturer, string name, string displayName, long adapterRamInBytes, bool isIntegrated)
        {
            IntelGraphicsAbility = intelGraphicsAbility;
            Manufacturer = manufacturer;
            Name = name;
            DisplayName = displayName;
            AdapterRamInBytes = adapterRamInBytes;
            // Derived once from the byte count using 1024-based units. For example, 268435456
            // bytes gives 256.0 and 1073741824 bytes gives 1024.0. A zero or negative byte count
            // passes straight through.
            AdapterRamInMegabytes = adapterRamInBytes / 1024.0d / 1024.0d;
            IsIntegrated = isIntegrated;
        }

        public IntelGraphicsAbility IntelGraphicsAbility { get; private set; } 
        public GraphicsManufacturer Manufacturer { get; private set; } 
        public string Name { get; private set; } 
        public string DisplayName { get; private set; } 

        public long AdapterRamInBytes { get; private set; }
        public double AdapterRamInMegabytes { get; private set; }

        public bool IsIntegrated { get; private set; }
    }
}
