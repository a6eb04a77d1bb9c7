using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Class that helps with output cache <see cref="TenantId"/> tagging.
/// </summary>
internal static class OutputCacheTagHelper
{
    /// <summary>
    /// Return tag for specific tenant.
    /// </summary>
    /// <param name="tenantId">Tenant id.</param>
    /// <param name="tag">Tag name.</param>
    /// <returns>Tag name with specific tenant.</returns>
    public static string GetTenantTag(TenantId tenantId, string tag)
        => $"tenant:{tenantId}:{tag}";

    /// <summary>
    /// Return tag for all of the tenant.
    /// </summary>
    /// <param name="tenantId">Tenant id.</param>
    /// <returns>Tag name with specific tenant.</returns>
    public static string GetTenantTag(TenantId tenantId)
        => GetTenantTag(tenantId, "all");
}
