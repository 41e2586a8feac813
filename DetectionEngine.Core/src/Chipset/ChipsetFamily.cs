/*
 * Named chipset families; Other is zero, so an unset ChipsetFamily reads as Other.
 */
namespace DetectionEngine.Core.Chipset
{
    public enum ChipsetFamily
    {
        Other = 0,
        GM45,
        GS45,
        PM45,
        GM965,
        PM965,
        GMS965,
        G45
    }
}
