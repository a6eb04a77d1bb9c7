/*
 * Pairs an email address with the access rights meant for that user.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

public class DocumentRightsInvitation
{
    public string UserEmail { get; set; }

    public AccessRights Rights { get; set; }
}
