using Microsoft.AspNetCore.OutputCaching;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Extensions methods for <see cref="Microsoft.AspNetCore.OutputCaching.OutputCacheOptions"/>.
/// </summary>
public static class OutputCacheOptionsExtensions
{
    /// <summary>
    /// Add base multi tenant policy.
    /// </summary>
    /// <remarks>
    /// Default base policy is do nothing policy.
    /// </remarks>
    /// <param name="options">Output caching options.</param>
    /// <param name="build">Mutli tenant policy builder.</param>
    /// <returns>Output caching options</returns>
    public static Microsoft.AspNetCore.OutputCaching.OutputCacheOptions AddBaseMultiTenantPolicy(
        this Microsoft.AspNetCore.OutputCaching.OutputCacheOptions options, Action<OutputCachePolicyBuilder> build)
    {
        options.AddBasePolicy(builder =>
        {
            // MultiTenantCachePolicy is added before the caller's policies, so it runs first in
            // the base policy.
            builder.AddPolicy<MultiTenantCachePolicy>();
            build(builder);
        }, excludeDefaultPolicy: true); // MultiTenantCachePolicy replaces the default policy, which refuses authenticated requests.

        return options;
    }

    /// <summary>
    /// Add named multi tenant policy.
    /// </summary>
    /// <param name="options">Output caching options.</param>
    /// <param name="name">Cache policy name.</param>
    /// <param name="build">Policy for growing cache.</param>
    /// <returns>Output caching options</returns>
    public static Microsoft.AspNetCore.OutputCaching.OutputCacheOptions AddMultiTenantPolicy(
        this Microsoft.AspNetCore.OutputCaching.OutputCacheOptions options, string name, Action<OutputCachePolicyBuilder> build)
    {
        options.AddPolicy(name, builder =>
        {
            // Tagging with the policy name lets the whole named cache be evicted by that tag.
            builder.Tag(name);
            build(builder);
            // Added last, so it runs after the tag and the caller's settings in the builder's
            // policy order.
            builder.AddPolicy<MultiTenantCachePolicy>();
        }, excludeDefaultPolicy: true); // MultiTenantCachePolicy replaces the default policy, which refuses authenticated requests.

        return options;
    }
}
