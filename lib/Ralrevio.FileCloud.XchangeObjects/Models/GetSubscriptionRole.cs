using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// One member of a subscription with their role.
/// </summary>
public class GetSubscriptionRole
{
    public long UserId { get; set; }

    public string Email { get; set; }

    public UserRole Role { get; set; }
}
