using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Rights offered to a user addressed by email.
/// </summary>
public class DocumentRightsInvitation
{
    public string UserEmail { get; set; }

    public AccessRights Rights { get; set; }
}
