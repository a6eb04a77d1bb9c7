using Ralrevio.Esw.DesktopInternal.Sdk.Enums;
using System;

namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Subscription model.
/// </summary>
public class Subscription
{
    /// <summary>
    /// Gets or sets Unique identifier.
    /// </summary>
    public Guid Id { get; set; }

    /// <summary>
    /// Gets or sets custom name of the subscription.
    /// </summary>
    public string CustomName { get; set; }

    /// <summary>
    /// Gets or sets a value indicating whether gets tenant is freemium.
    /// </summary>
    public bool IsFree { get; set; }

    /// <summary>
    /// Gets or sets prepaid space.
    /// </summary>
    public long PrepaidSpace { get; set; }

    /// <summary>
    /// Gets or sets the currently used space.
    /// </summary>
    public long CurrentlyUsedSpace { get; set; }

    /// <summary>
    /// Gets or sets logged user role.
    /// </summary>
    public UserRole Role { get; set; }
}
