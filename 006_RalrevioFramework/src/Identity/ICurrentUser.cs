using System.Security.Claims;

namespace Ralrevio.Framework.Identity;

/// <summary>
/// Represents currently authenticated user.
/// <para>
/// Do not try to inject current user direcetly to singleton services. This assumes every current user provider is registered as scoped service.
/// </para>
/// </summary>
public interface ICurrentUser
{
    /// <summary>
    /// Indicates that the user is authenticated.
    /// </summary>
    bool IsAuthenticated { get; }

    /// <summary>
    /// Current user's id.
    /// </summary>
    UserId Id { get; }

    /// <summary>
    /// Current user's username.
    /// </summary>
    string UserName { get; }

    /// <summary>
    /// Current user's email address.
    /// </summary>
    string Email { get; }

    /// <summary>
    /// List of roles of the current user.
    /// </summary>
    IReadOnlyList<string> Roles { get; }

    /// <summary>
    /// Check if the current user has the specified role.
    /// </summary>
    /// <param name="roleName">Name of role, to be checked.</param>
    bool IsInRole(string roleName);

    /// <summary>
    /// Returns a first occurance of the specified claim type, if the claim type exists;
    /// otherwise, returns <c>null</c>.
    /// </summary>
    /// <param name="claimType">Claim type, to found claim based on.</param>
    /// <returns><see cref="Claim"/> object of found claim.</returns>
    Claim? FindClaim(string claimType);

    /// <summary>
    /// Returns a list of claims of the specified claim type, if the claim type exists;
    /// otherwise, an empty list is returned.
    /// </summary>
    /// <param name="claimType">Claim type, to found claim based on.</param>
    /// <returns><see cref="Claim"/> list of found claim.</returns>
    IReadOnlyList<Claim> FindClaims(string claimType);

    /// <summary>
    /// Gets list of claims of current user.
    /// </summary>
    /// <returns>List of claims.</returns>
    IReadOnlyList<Claim> GetAllClaims();
}
