/*
 * Root of all models. Callers ask IsModel, which returns false for null and otherwise defers to
 * the overridable IdentifyModel. By default that is a case-sensitive check that the text contains
 * Name, so "Intel WiMax 5150 card" matches Name "5150".
 */
using System;
using System.Linq;

namespace Infrastructure.Wireless
{
    public abstract class WirelessModelBase : IWirelessModel
    {
        #region Implementation of IWirelessModel

        public abstract string DisplayName { get; }

        public abstract string Name { get; }

        public abstract IWirelessFamily Family { get; }

        public abstract IWirelessStandards SupportedStandards { get; }

        public bool IsModel(string modelName)
        {
            if(modelName == null)
            {
                return false;
            }

            return IdentifyModel(modelName);
        }

        /// <summary>
        /// Defaults to None; models that override it report another brand.
        /// </summary>
        public virtual WirelessBrand Brand
        {
            get { return WirelessBrand.None; }
        }

        #endregion

        #region Non-public members

        /// <summary>
        /// Called from IsModel after the null check, so overrides may assume a non-null argument.
        /// </summary>
        protected virtual bool IdentifyModel(string modelName)
        {
            return modelName.Contains(Name);
        }

        #endregion
    }
}
