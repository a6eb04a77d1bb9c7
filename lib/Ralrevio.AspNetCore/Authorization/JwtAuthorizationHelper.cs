using System.Security.Claims;
using System.Text;
using Microsoft.IdentityModel.JsonWebTokens;
using Microsoft.IdentityModel.Tokens;

namespace Ralrevio.AspNetCore.Authorization;

/// <summary>
/// Creates JWT tokens for calls between services.
/// </summary>
public static class JwtAuthorizationHelper
{
    /// <summary>
    /// Creates a JWT token holding <paramref name="claims"/>, signed with HS256 by <paramref name="secret"/>
    /// (its UTF-8 bytes; at least 32 of them). The token is valid for an hour.
    /// </summary>
    public static string CreateJwtTokenFromClaims(IEnumerable<Claim> claims, string secret)
    {
        ArgumentNullException.ThrowIfNull(claims);
        ArgumentException.ThrowIfNullOrEmpty(secret);

        var key = new SymmetricSecurityKey(Encoding.UTF8.GetBytes(secret));
        return new JsonWebTokenHandler().CreateToken(new SecurityTokenDescriptor
        {
            Subject = new ClaimsIdentity(claims),
            Expires = DateTime.UtcNow.AddHours(1),
            SigningCredentials = new SigningCredentials(key, SecurityAlgorithms.HmacSha256),
        });
    }
}
