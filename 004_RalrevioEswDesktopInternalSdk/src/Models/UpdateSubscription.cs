namespace Ralrevio.Esw.DesktopInternal.Sdk.Models;

/// <summary>
/// Request body that only changes the subscription's custom name.
/// </summary>
public class UpdateSubscription
{
    /// <summary>
    /// Gets or sets custom name of the subscription.
    /// </summary>
    public string CustomName { get; set; }
}
