using Ralrevio.FileCloud.XchangeObjects;
using Ralrevio.FileCloud.XchangeObjects.Models;

namespace Ralrevio.FileCloud.Client.Interfaces;

/// <summary>
/// Provides functionality to access user document rights.
/// </summary>
public interface IRalrevioDocumentRightsClient
{
    /// <summary>
    /// Sets rights on file for user asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Unique identification of document.</param>
    /// <param name="userRights">User rights.</param>
    /// <exception cref="ArgumentNullException">
    /// If <paramref name="userRights" /> is <see langword="null" />.
    /// </exception>
    Task SetUserRightsForDocument(Guid subscriptionId, Guid documentId, UserRights userRights);

    /// <summary>
    /// Gets user rights for document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Document unique identification.</param>
    /// <returns>User rights for document.</returns>
    Task<DocumentRights> GetUserRightsForDocument(Guid subscriptionId, Guid documentId);

    /// <summary>
    /// Gets all users document rights asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <returns>All users with rights.</returns>
    Task<IEnumerable<DocumentRights>> GetAllUsersDocumentRights(Guid subscriptionId);

    /// <summary>
    /// Gets all users rights on document asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Document unique identification.</param>
    /// <returns>All users with rights for document.</returns>
    Task<IEnumerable<UserRights>> GetAllUserRightsForDocument(Guid subscriptionId, Guid documentId);

    /// <summary>
    /// Removes rights on file based on user id asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Unique identification of document.</param>
    /// <param name="userId">User unique identification.</param>
    Task RemoveUserRightsForDocument(Guid subscriptionId, Guid documentId, long userId);

    /// <summary>
    /// Sets user rights asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Unique identification of document.</param>
    /// <param name="invitation">Email and document rights summary.</param>
    Task SetUserRightsForDocument(Guid subscriptionId, Guid documentId, DocumentRightsInvitation invitation);

    /// <summary>
    /// Removes document rights asynchronously.
    /// </summary>
    /// <param name="subscriptionId">Subscription ID.</param>
    /// <param name="documentId">Unique identification of document.</param>
    /// <param name="userEmail">Email of user whose rights should be removed.</param>
    Task RemoveUserRightsForDocument(Guid subscriptionId, Guid documentId, string userEmail);
}
