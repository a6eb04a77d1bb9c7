using Ralrevio.Utils;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.OutputCaching;
using Microsoft.Extensions.DependencyInjection;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Extension methods for <see cref="IEndpointConventionBuilder"/>.
/// </summary>
public static class OutputCacheConventionBuilderExtensions
{
    /// <summary>
    /// Adds <see cref="MultiTenantCachePolicy"/> to the <see cref="IEndpointConventionBuilder"/>.
    /// </summary>
    /// <typeparam name="TBuilder">The type of the <see cref="IEndpointConventionBuilder"/>.</typeparam>
    /// <param name="builder">The <see cref="IEndpointConventionBuilder"/>.</param>
    /// <returns>The <see cref="IEndpointConventionBuilder"/> so that additional calls can be chained.</returns>
    public static TBuilder WithCache<TBuilder>(this TBuilder builder)
        where TBuilder : IEndpointConventionBuilder
    {
        Check.NotNull(builder);

        // Attaches the shared MultiTenantCachePolicy instance directly. No named policy is looked
        // up.
        builder.CacheOutput(MultiTenantCachePolicy.Instance);
        return builder;
    }

    /// <summary>
    /// Adds <see cref="MultiTenantCachePolicy"/> with a specific name to the <see cref="IEndpointConventionBuilder"/>.
    /// </summary>
    /// <param name="builder">The <see cref="IEndpointConventionBuilder"/>.</param>
    /// <param name="policyName">Cache policy name.</param>
    /// <returns>The <see cref="IEndpointConventionBuilder"/> so that additional calls can be chained.</returns>
    public static TBuilder WithCache<TBuilder>(this TBuilder builder, string policyName)
        where TBuilder : IEndpointConventionBuilder
    {
        Check.NotNull(builder);

        // The name refers to a policy registered on the output cache options, for example through
        // AddMultiTenantPolicy.
        builder.CacheOutput(policyName);
        return builder;
    }

    /// <summary>
    /// If <see cref="OutputCacheOptions.IsCacheEnabled"/> is <see langword="true"/>, then adds <see cref="MultiTenantCachePolicy"/>
    /// with a specific name to the <see cref="IEndpointConventionBuilder"/>.
    /// </summary>
    /// <typeparam name="TBuilder">The type of the <see cref="IEndpointConventionBuilder"/>.</typeparam>
    /// <param name="builder">The <see cref="IEndpointConventionBuilder"/>.</param>
    /// <param name="cacheOptions">Cache options.</param>
    /// <returns>The <see cref="IEndpointConventionBuilder"/> so that additional calls can be chained.</returns>
    public static TBuilder WithCache<TBuilder>(this TBuilder builder, OutputCacheOptions cacheOptions)
        where TBuilder : IEndpointConventionBuilder
    {
        // Disabled options, meaning an empty CachePolicyName, leave the endpoint uncached, and the
        // builder is returned unchanged.
        if (cacheOptions.IsCacheEnabled)
        {
            // IsCacheEnabled being true guarantees CachePolicyName is non-empty here.
            builder.WithCache(cacheOptions.CachePolicyName);
        }

        return builder;
    }
}
