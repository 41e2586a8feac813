/*
 * Provides the Core 2 Quad family and the shared model base. The family keeps the model array from
 * its constructor, and the base fixes Brand and prefixes Name for DisplayName.
 */
using System;

namespace Infrastructure.Cpus.Core2Quad
{
    #region Core2QuadCpuFamily

    public class Core2QuadCpuFamily : CpuFamilyBase
    {
        public override Brand Brand { get { return Brand.Core2Quad; } }
        public override string Name { get { return "Core 2 Quad"; } }

        /// <summary>
        /// The models array is assigned as given, with no null check.
        /// </summary>
        public Core2QuadCpuFamily(ICore2QuadCpuModel[] models)
        {
            Models = models;
        }
    }

    #endregion

    #region Core2QuadCpuModelBase

    public abstract class Core2QuadCpuModelBase : CpuModelBase, ICore2QuadCpuModel
    {
        public override Brand Brand { get { return Brand.Core2Quad; } }
        /// <summary>
        /// The format places Name after the brand text and a single space.
        /// </summary>
        public override string DisplayName { get { return String.Format("Intel® Core™ 2 Quad {0}", Name); } }
    }

    #endregion
}
