using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

/// <summary>
/// Subscription model.
/// </summary>
public class Subscription
{
    public Guid Id { get; set; }

    public string CustomName { get; set; }

    public bool IsFree { get; set; }

    public long PrepaidSpace { get; set; }

    public long CurrentlyUsedSpace { get; set; }

    /// <summary>
    /// Role of the signed-in user.
    /// </summary>
    public UserRole Role { get; set; }
}
