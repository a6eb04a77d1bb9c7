using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;
using Microsoft.AspNetCore.Http;

namespace Ralrevio.Framework.Extensions;

/// <summary>
/// Extension methods for <see cref="HttpRequest"/>.
/// </summary>
public static class HttpRequestExtensions
{
    /// <summary>
    /// Tries to get value of route parameter with <paramref name="key"/>.
    /// </summary>
    /// <param name="request"><see cref="HttpRequest"/>.</param>
    /// <param name="key">Name of route parameter.</param>
    /// <param name="value">When return, contains value of route parameter if found or <see langword="null"/>.</param>
    /// <returns><see langword="true"/> if route parameter was found, <see langword="false"/> otherwise</returns>
    public static bool TryGetRouteValue(this HttpRequest request, string key, out string? value)
    {
        // Route value keys match case-insensitively. A key present with a null value still returns
        // true, with value null.
        if (request.RouteValues.TryGetValue(key, out var result))
        {
            value = result?.ToString();
            return true;
        }

        value = null;
        return false;
    }

    public static bool TryGetUserIdRouteValue(this HttpRequest request, out UserId value)
    {
        // The parameter name is fixed to "userId", and both GUID and integer text are accepted.
        if (request.TryGetRouteValue("userId", out string? stringValue)
            && UserId.TryParse(stringValue, out var userId))
        {
            value = userId;
            return true;
        }

        value = UserId.Empty;
        return false;
    }

    public static bool TryGetTenantIdRouteValue(this HttpRequest request, out TenantId value)
    {
        // The parameter name is fixed to "tenantId".
        if (request.TryGetRouteValue("tenantId", out string? stringValue)
            && TenantId.TryParse(stringValue, out var tenantId))
        {
            value = tenantId;
            return true;
        }

        value = TenantId.Empty;
        return false;
    }
}
