/*
 * Contract for a CPU family: name, brand, models, and a test whether a family name matches it.
 */
using System.Collections.Generic;

namespace Infrastructure.Cpus
{
    public interface ICpuFamily
    {
        string Name { get; }
        Brand Brand { get; }
        bool IsFamily(string familyName);

        IList<ICpuModel> Models { get; }
    }
}
