using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

public class SetUserRole
{
    /// <summary>
    /// Only the email is required. The role defaults to Undefined and both contact fields default
    /// to empty strings. The role is kept as an integer, so it serializes as a number.
    /// </summary>
    public SetUserRole(
        string email,
        UserRole role = UserRole.Undefined,
        string contactEmail = "",
        string contactPhone = "")
    {
        Email = email;
        Role = (int)role;
        ContactEmail = contactEmail;
        ContactPhone = contactPhone;
    }

    /// <summary>
    /// Gets the email user.
    /// </summary>
    public string Email { get; }

    /// <summary>
    /// Gets the id of role.
    /// </summary>
    public int Role { get; }

    /// <summary>
    /// Gets or sets email link to SystemDocument.
    /// </summary>
    public string ContactEmail { get; set; }

    /// <summary>
    /// Gets or sets phone link to SystemDocument.
    /// </summary>
    public string ContactPhone { get; set; }
}
