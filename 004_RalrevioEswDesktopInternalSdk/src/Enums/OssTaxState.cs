/*
 * OSS tax registration state; an unset value defaults to NonRegistered (0).
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum OssTaxState
    {
        NonRegistered = 0,
        Registered = 1, 
        RejectedByUser = 2 
    }
}
