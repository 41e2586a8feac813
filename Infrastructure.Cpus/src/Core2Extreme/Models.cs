/*
 * Provides the Core 2 Extreme family and the shared model base. The family stores the model array
 * given to its constructor, and the base fixes Brand and builds DisplayName from Name.
 */
using System;

namespace Infrastructure.Cpus.Core2Extreme
{
    #region Core2ExtremeCpuFamily

    public class Core2ExtremeCpuFamily : CpuFamilyBase
    {
        public override Brand Brand { get { return Brand.Core2Extreme; } }
        public override string Name { get { return "Core 2 Extreme"; } }

        /// <summary>
        /// The array is assigned directly with no null or empty check.
        /// </summary>
        public Core2ExtremeCpuFamily(ICore2ExtremeCpuModel[] models)
        {
            Models = models;
        }
    }

    #endregion

    #region Core2ExtremeCpuModelBase

    public abstract class Core2ExtremeCpuModelBase : CpuModelBase, ICore2ExtremeCpuModel
    {
        public override Brand Brand { get { return Brand.Core2Extreme; } }
        /// <summary>
        /// For example, Name "QX9650" gives "Intel® Core™ 2 Extreme QX9650".
        /// </summary>
        public override string DisplayName { get { return String.Format("Intel® Core™ 2 Extreme {0}", Name); } }
    }

    #endregion
}
