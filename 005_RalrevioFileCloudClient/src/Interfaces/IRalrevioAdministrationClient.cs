using Ralrevio.FileCloud.XchangeObjects;
using Ralrevio.FileCloud.XchangeObjects.Models;

namespace Ralrevio.FileCloud.Client.Interfaces;

/// <summary>
/// Provides functionality for administration actions for subscription.
/// </summary>
/// <remarks>
/// All functionality is related to user with administration rights.
/// </remarks>
public interface IRalrevioAdministrationClient
{
    // Method TransferSubscription as it is not related to single subscription is placed in this client,
    // because it needs to work subscription header in order to request successfully.
    
    /// <summary>
    /// Transfers a subscription asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="inviterEmail">Email of user who invites the new user to the subscription.</param>
    /// <param name="newUserEmail">Email of the new user who is invited to the subscription.</param>
    Task TransferSubscription(Guid subscriptionId, string inviterEmail, string newUserEmail);
}
