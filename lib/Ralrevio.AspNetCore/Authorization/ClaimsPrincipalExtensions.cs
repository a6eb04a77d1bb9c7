using System.Security.Claims;

namespace Ralrevio.AspNetCore.Authorization;

/// <summary>
/// Reading values from the user's claims.
/// </summary>
public static class ClaimsPrincipalExtensions
{
    /// <summary>
    /// Value of the first claim of <paramref name="claimType"/>, or an empty string when the user has none.
    /// </summary>
    public static string GetValueFromUserClaims(this ClaimsPrincipal user, string claimType)
        => user?.FindFirst(claimType)?.Value ?? string.Empty;

    /// <summary>
    /// User's e-mail: the "email" claim (or <see cref="ClaimTypes.Email"/>, as JWT bearer maps it),
    /// or an empty string.
    /// </summary>
    public static string GetUserEmail(this ClaimsPrincipal user)
    {
        string email = user.GetValueFromUserClaims("email");
        return email.Length > 0 ? email : user.GetValueFromUserClaims(ClaimTypes.Email);
    }
}
