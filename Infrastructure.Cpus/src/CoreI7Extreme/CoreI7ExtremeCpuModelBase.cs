/*
 * Shared base for the CoreI7Extreme entries: it fixes Brand, places Name after a constant prefix
 * in DisplayName, requires each subclass to supply MaxTurboFrequency, and defaults
 * SecondGeneration to false.
 */
namespace Infrastructure.Cpus.CoreI7Extreme
{
    public abstract class CoreI7ExtremeCpuModelBase : CpuModelBase, ICoreI7ExtremeCpuModel
    {
        public abstract double MaxTurboFrequency { get; }

        public override Brand Brand
        {
            get { return Brand.CoreI7Extreme; }
        }

        public override string DisplayName
        {
            get { return string.Format("Intel® Core™ i7 Extreme {0}", Name); }
        }

        public virtual bool SecondGeneration { get { return false; } }
    }
}
