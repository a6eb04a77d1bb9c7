/*
 * Document access levels, rising from None (0) to Owner (3).
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum AccessRights
    {
        None = 0,
        Reader = 1,
        Writer = 2,
        Owner = 3
    }
}
