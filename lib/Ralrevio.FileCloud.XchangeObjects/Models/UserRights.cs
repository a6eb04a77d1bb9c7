using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Rights granted to an existing user.
/// </summary>
public class UserRights
{
    public long UserId { get; set; }

    public AccessRights Rights { get; set; }
}
