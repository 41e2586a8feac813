/*
 * Shared base for the CoreI7 entries: it fixes Brand, builds DisplayName from Name, requires each
 * subclass to supply MaxTurboFrequency, and defaults SecondGeneration to false.
 */
namespace Infrastructure.Cpus.CoreI7
{
    public abstract class CoreI7CpuModelBase : CpuModelBase, ICoreI7CpuModel
    {
        public abstract double MaxTurboFrequency { get; }

        public override Brand Brand
        {
            get { return Brand.CoreI7; }
        }

        public override string DisplayName
        {
            // Name is placed after the fixed prefix, so an entry whose Name is "2600" gets a
            // display name ending in " 2600".
            get { return string.Format("Intel® Core™ i7 {0}", Name); }
        }

        public virtual bool SecondGeneration { get { return false; } }
    }
}
