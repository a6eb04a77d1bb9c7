/*
 * Pairs a subscription id with a user role in that subscription.
 */
using Ralrevio.FileCloud.XchangeObjects.Enums;

namespace Ralrevio.FileCloud.XchangeObjects.Models;

public class GetRole
{
    public Guid SubscriptionId { get; set; }

    public UserRole Role { get; set; }
}
