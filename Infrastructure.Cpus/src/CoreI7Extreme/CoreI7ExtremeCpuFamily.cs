/*
 * Groups the ICoreI7ExtremeCpuModel array handed to the constructor by assigning it to Models, and
 * reports a fixed Brand and the Name "Core i7 Extreme", both constants.
 */
namespace Infrastructure.Cpus.CoreI7Extreme
{
    public class CoreI7ExtremeCpuFamily : CpuFamilyBase
    {
        public CoreI7ExtremeCpuFamily(ICoreI7ExtremeCpuModel[] models)
        {
            Models = models;
        }

        public override Brand Brand
        {
            get { return Brand.CoreI7Extreme; }
        }

        public override string Name { get { return "Core i7 Extreme"; } }
    }
}
