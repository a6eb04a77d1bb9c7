using Ralrevio.FileCloud.XchangeObjects.Models;

namespace Ralrevio.FileCloud.Client.Interfaces;

public interface IRalrevioSubscriptionClient
{
    /// <summary>
    /// Get subcription by id.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    /// <returns>Subscription.</returns>
    Task<Subscription> GetSubcriptionAsync(Guid subscriptionId);

    /// <summary>
    /// Gets subcriptions for the current user.
    /// </summary>
    /// <returns>Collection of subscriptions.</returns>
    Task<IEnumerable<Subscription>> GetSubcriptionsAsync();

    /// <summary>
    /// Gets users with any role in the subscription.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    /// <returns>Collection of users.</returns>
    Task<IEnumerable<GetSubscriptionRole>> GetAllSubscriptionUsers(Guid subscriptionId);

    /// <summary>
    /// Updates subscription.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    /// <param name="subscription">Update subscription payload.</param>
    Task UpdateSubcriptionAsync(Guid subscriptionId, UpdateSubscription subscription);

    /// <summary>
    /// Deletes subscription. Subscription and data can be recovered.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    Task DeleteSubcriptionAsync(Guid subscriptionId);

    /// <summary>
    /// Deletes subscription and all its data.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    Task HardDeleteSubcriptionAsync(Guid subscriptionId);

    /// <summary>
    /// Sets user role in a subscription.
    /// If user does not exist in a subscription we will try to find his email in system,
    /// if the email is not in system yet, we invite the user to the system by email,
    /// otherwise the user is added to subscription with MetaDataRow role.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    /// <param name="userRole">Set user role payload.</param>
    Task SetUserRoleInSubscription(Guid subscriptionId, SetUserRole userRole);

    /// <summary>
    /// Gets my role in subscription.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    /// <returns>Confirmed user.</returns>
    Task<GetRole> GetCurrentUserRole(Guid subscriptionId);
    
    /// <summary>
    /// Removes a user from a subscription base on provided userId of target user.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    /// <param name="userId">Id of user, who should be removed from subscription.</param>
    /// <param name="doNotSendInfoEmail">If set to <c>True</c>, info email to FileCloud is NOT send during removing user from subscription.</param>
    /// <param name="contactEmail">If is provided and <c>doNotSendInfoEmail</c> is set to <c>False</c>, info email to provided contact is send during removing user from subscription.</param>
    /// <param name="contactPhone">Fill this parameter if user doesn't have info about contactEmail, but knows phone number. It is send to contactEmail.</param>
    Task RemoveUserFromSubscriptionById(Guid subscriptionId, long userId, bool doNotSendInfoEmail, string contactEmail = "", string contactPhone = "");
    
    /// <summary>
    /// Removes a user from a subscription base on provided user email of target user.
    /// </summary>
    /// <param name="subscriptionId">Subscription Id.</param>
    /// <param name="email">Email of user, who should be removed from subscription.</param>
    /// <param name="doNotSendInfoEmail">If set to <c>True</c>, info email to FileCloud is NOT send during removing user from subscription.</param>
    /// <param name="contactEmail">If is provided and <c>doNotSendInfoEmail</c> is set to <c>False</c>, info email to provided contact is send during removing user from subscription.</param>
    /// <param name="contactPhone">Fill this parameter if user doesn't have info about contactEmail, but knows phone number. It is send to contactEmail.</param>
    Task RemoveUserFromSubscriptionByEmail(Guid subscriptionId, string email, bool doNotSendInfoEmail, string contactEmail = "", string contactPhone = "");
    
    /// <summary>
    /// Deletes subscription invitation asynchronously. 
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="email">User email.</param>
    /// <param name="doNotSendInfoEmail">If set to <c>True</c>, info email to FileCloud is NOT send during removing subscription invitation.</param>
    /// <param name="contactEmail">If is provided and <c>doNotSendInfoEmail</c> is set to <c>False</c>, info email to provided contact email is send during removing subscription invitation.</param>
    /// <param name="contactPhone">This parameter is useful if user does not want to send email to contactEmail, but contact him by phone.</param>
    Task DeleteSubscriptionInvitation(Guid subscriptionId, string email, bool doNotSendInfoEmail, string contactEmail = "", string contactPhone = "");

    /// <summary>
    /// Creates a subscription with a folder asynchronously.
    /// </summary>
    /// <param name="subscriptionName">Subscription name.</param>
    /// <param name="folderName">Folder name.</param>
    /// <returns>
    /// Created subscription with a folder.
    /// </returns>
    Task<SubscriptionWithFolder> CreateSubscriptionWithFolder(string subscriptionName, string folderName);
}
