using Ralrevio.FileCloud.XchangeObjects.Models;

namespace Ralrevio.FileCloud.Client.Interfaces;

/// <summary>
/// Acts only on the caller identified by the request. No user ID is taken, so DeleteCurrentUser
/// always deletes the caller's own account.
/// </summary>
public interface IRalrevioUserClient
{
    /// <summary>
    /// Gets information about the current user.
    /// </summary>
    /// <returns>Current user.</returns>
    Task<User> GetCurrentUserInfo();

    /// <summary>
    /// Deletes the current user.
    /// </summary>
    Task DeleteCurrentUser();
}
