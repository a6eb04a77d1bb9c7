using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;
using Microsoft.AspNetCore.Http;

namespace Ralrevio.Framework.Extensions;

/// <summary>
/// Extension methods for <see cref="HttpContext"/>.
/// </summary>
public static class HttpContextExtensions
{
    /// <summary>
    /// Tries to get value of route parameter with <paramref name="key"/>.
    /// </summary>
    /// <param name="context"><see cref="HttpContext"/>.</param>
    /// <param name="key">Name of route parameter.</param>
    /// <param name="value">When return, contains value of route parameter if found or <see langword="null"/>.</param>
    /// <returns><see langword="true"/> if route parameter was found, <see langword="false"/> otherwise</returns>
    public static bool TryGetRouteValue(this HttpContext context, string key, out string? value)
    {
        // A null context reports "not found" instead of throwing.
        if (context is not null && context.Request.TryGetRouteValue(key, out value))
        {
            return true;
        }

        value = null;
        return false;
    }

    /// <summary>
    /// Returns false both when the route value is missing and when it does not parse; value is then
    /// Empty.
    /// </summary>
    public static bool TryGetUserIdRouteValue(this HttpContext context, out UserId value)
    {
        if (context is not null && context.Request.TryGetUserIdRouteValue(out value))
        {
            return true;
        }

        value = UserId.Empty;
        return false;
    }

    /// <summary>
    /// Same rule as for user ids: missing or unparsable gives false and TenantId.Empty.
    /// </summary>
    public static bool TryGetTenantIdRouteValue(this HttpContext context, out TenantId value)
    {
        if (context is not null && context.Request.TryGetTenantIdRouteValue(out value))
        {
            return true;
        }

        value = TenantId.Empty;
        return false;
    }
}
