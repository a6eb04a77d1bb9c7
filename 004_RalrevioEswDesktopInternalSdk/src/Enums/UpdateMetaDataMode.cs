/*
 * Metadata update modes; the default 0 is NoUpdate, otherwise Merge or Replace.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum UpdateMetaDataMode
    {
        NoUpdate = 0,
        Merge = 1,
        Replace = 2
    }
}
