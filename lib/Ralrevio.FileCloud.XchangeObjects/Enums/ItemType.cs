namespace Ralrevio.FileCloud.XchangeObjects.Enums;

/// <summary>
/// Type of a folder content item; the numbers are part of the wire format.
/// </summary>
public enum ItemType
{
    None = 0,
    Folder = 1,
    File = 2,
    VirtualFolder = 3
}
