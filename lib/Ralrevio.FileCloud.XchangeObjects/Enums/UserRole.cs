namespace Ralrevio.FileCloud.XchangeObjects.Enums;

/// <summary>
/// Role of a user in a subscription; Owner is the highest role.
/// </summary>
public enum UserRole
{
    Guest = -1,
    Undefined = 0,
    Reader = 1,
    Writer = 2,
    Admin = 3,
    Owner = 4
}
