using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Sets the role of a user (by email) in a subscription; the role is sent as a number.
/// </summary>
public class SetUserRole
{
    public SetUserRole(string email, UserRole role = UserRole.Undefined, string contactEmail = "", string contactPhone = "")
    {
        Email = email;
        Role = (int)role;
        ContactEmail = contactEmail;
        ContactPhone = contactPhone;
    }

    public string Email { get; }

    public int Role { get; }

    public string ContactEmail { get; set; }

    public string ContactPhone { get; set; }
}
