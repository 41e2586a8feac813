/*
 * Contract each wireless model fulfils: names, family, brand, supported standards and a model-name
 * matching test.
 */
namespace Infrastructure.Wireless
{
    public interface IWirelessModel
    {
        string DisplayName { get; }

        string Name { get; }

        IWirelessFamily Family { get; }

        IWirelessStandards SupportedStandards { get; }

        bool IsModel(string modelName);

        WirelessBrand Brand { get; }
    }
}
