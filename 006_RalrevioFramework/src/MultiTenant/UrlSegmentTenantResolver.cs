using Ralrevio.Framework.Extensions;
using Microsoft.AspNetCore.Http;

namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// <see cref="UrlSegmentTenantResolver"/> resolves the tenant id from the URL segment of the HTTP request.
/// </summary>
public sealed class UrlSegmentTenantResolver : ITenantResolver
{
    /// <inheritdoc/>
    public Task<TenantId> ResolveAsync(HttpContext httpContext) =>
        Task.FromResult(httpContext.TryGetTenantIdRouteValue(out TenantId tenantId) ? tenantId : TenantId.Empty);
}
