namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Request body that changes the subscription's custom name.
/// </summary>
public class UpdateSubscription
{
    public string CustomName { get; set; }
}
