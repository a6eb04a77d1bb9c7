using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Role of the signed-in user within one subscription.
/// </summary>
public class GetRole
{
    /// <summary>
    ///  Gets or sets the unique idenifier of subscription.
    /// </summary>
    public Guid SubscriptionId { get; set; }

    /// <summary>
    /// Gets or sets logged user role.
    /// </summary>
    public UserRole Role { get; set; }
}
