/*
 * User roles; Guest is -1, below Undefined (0), and Owner is highest at 4.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum UserRole
    {
        Guest = -1,
        Undefined = 0,
        Reader = 1,
        Writer = 2,
        Admin = 3,
        Owner = 4
    }
}
