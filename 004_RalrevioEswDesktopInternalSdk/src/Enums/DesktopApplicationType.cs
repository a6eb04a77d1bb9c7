/*
 * Desktop application kinds; an unset value defaults to Undefined (0).
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum DesktopApplicationType
    {
        Undefined = 0,

        AlfaPlus = 1,

        Omega = 2
    }
}
