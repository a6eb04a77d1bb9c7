/*
 * Kinds of storage items: folders, files and virtual folders; None is 0.
 */
namespace Ralrevio.Esw.DesktopInternal.Sdk.Enums
{
    public enum ItemType
    {
        None = 0,
        Folder = 1,
        File = 2,
        VirtualFolder = 3
    }
}
