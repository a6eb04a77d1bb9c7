using UserRoleEnum = Ralrevio.Esw.DesktopInternal.Sdk.Enums.UserRole;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// One member of a subscription, listed by user id and email together with their role.
/// </summary>
public class GetSubscriptionRole
{
    /// <summary>
    /// Gets or sets the id of user.
    /// </summary>
    public long UserId { get; set; }

    /// <summary>
    ///  Gets or sets the email.
    /// </summary>
    public string Email { get; set; }

    /// <summary>
    /// Gets or sets logged user role.
    /// </summary>
    public UserRoleEnum Role { get; set; }
}
