namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Created subscription with the id of the folder created in it.
/// </summary>
public class SubscriptionWithFolder : Subscription
{
    public Guid FolderId { get; set; }
}
