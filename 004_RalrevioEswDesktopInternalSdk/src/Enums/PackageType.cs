/*
 * Package tiers; Trial is 99, apart from the consecutive values 0 to 2.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum PackageType
    {
        Free = 0,
        Pro = 1,
        Flexi = 2,
        Trial = 99
    }
}
