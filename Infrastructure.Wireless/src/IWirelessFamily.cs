/*
 * Contract for a product family, exposing only a display name.
 */
namespace Infrastructure.Wireless
{
    public interface IWirelessFamily
    {
        string DisplayName { get; }
    }
}
