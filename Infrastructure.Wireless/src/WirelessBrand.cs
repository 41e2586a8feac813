/*
 * Brand tags a model may report; WirelessModelBase defaults to None.
 */
namespace Infrastructure.Wireless
{
  public enum WirelessBrand
  {
    None = 2,
    Centrino = 4,
    Centrino2 = 6,
  }
}
