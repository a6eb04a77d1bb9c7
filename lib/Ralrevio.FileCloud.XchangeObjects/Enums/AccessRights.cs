namespace Ralrevio.FileCloud.XchangeObjects.Enums;

/// <summary>
/// Rights of a user on a document; the numbers are part of the wire format.
/// </summary>
public enum AccessRights
{
    None = 0,
    Reader = 1,
    Writer = 2,
    Owner = 3
}
