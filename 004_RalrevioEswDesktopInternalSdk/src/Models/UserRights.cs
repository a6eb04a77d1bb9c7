/*
 * Pairs a numeric user identifier with the access rights that user holds.
 */
using Ralrevio.Esw.DesktopInternal.Sdk.Enums;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

public class UserRights
{
    public long UserId { get; set; }

    public AccessRights Rights { get; set; }
}
