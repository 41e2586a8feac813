/*
 * Groups the ICoreI7CpuModel array handed to the constructor by assigning it to Models, and
 * reports a fixed Brand and the Name "Core i7".
 */
namespace Infrastructure.Cpus.CoreI7
{
    public class CoreI7CpuFamily : CpuFamilyBase
    {
        public CoreI7CpuFamily(ICoreI7CpuModel[] models)
        {
            Models = models;
        }

        public override Brand Brand
        {
            get { return Brand.CoreI7; }
        }

        public override string Name { get { return "Core i7"; } }
    }
}
