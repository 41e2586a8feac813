namespace DetectionEngine.Core.System
{
    /// <summary>
    /// The machine itself: maker, model, BIOS, battery and whether it is a mobile system.
    /// </summary>
    public interface ISystem : IVisitable
    {
        bool IsMobile { get; }

        string Manufacturer { get; }

        string Model { get; }

        string BiosVersion { get; }

        string BiosDate { get; }

        bool HasBattery { get; }
    }
}
