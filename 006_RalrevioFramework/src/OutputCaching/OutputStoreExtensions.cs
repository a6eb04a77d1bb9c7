using Ralrevio.Framework.Multitenant;
using Microsoft.AspNetCore.OutputCaching;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Extensions methods for <see cref="IOutputCacheStore"/>.
/// </summary>
public static class OutputStoreExtensions
{
    /// <summary>
    /// Remove all cached entries by the specified tag for the <paramref name="tenantId"/>.
    /// </summary>
    /// <param name="cache">Output cache store.</param>
    /// <param name="tenantId">Tenant id.</param>
    /// <param name="tag">Tag.</param>
    /// <param name="token">The <see cref="System.Threading.CancellationToken" />.</param>
    public static async Task EvictTenantByTagAsync(this IOutputCacheStore cache, TenantId tenantId, string tag, CancellationToken token)
        => await cache.EvictByTagAsync(OutputCacheTagHelper.GetTenantTag(tenantId, tag), token);

    /// <summary>
    /// Remove all cached entries for the <paramref name="tenantId"/>.
    /// </summary>
    /// <param name="cache">Output cache store.</param>
    /// <param name="tenantId">Tenant id.</param>
    /// <param name="token">The <see cref="System.Threading.CancellationToken" />.</param>
    public static async Task EvictTenantAsync(this IOutputCacheStore cache, TenantId tenantId, CancellationToken token)
        => await cache.EvictByTagAsync(OutputCacheTagHelper.GetTenantTag(tenantId), token);
}
