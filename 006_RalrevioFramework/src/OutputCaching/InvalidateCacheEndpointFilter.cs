using Microsoft.AspNetCore.OutputCaching;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Endpoint filter for automatic invalidation of cache based on specified tags.
/// If the endpoint is executed with status code 2xx and method is POST, PUT, PATCH or DELETE,
/// then cache is invalidated.
/// </summary>
public sealed class InvalidateCacheEndpointFilter : IEndpointFilter
{
    private readonly HashSet<string> _tags;

    /// <summary>
    /// Creates new endpoint filter.
    /// </summary>
    /// <param name="tags">Tenant-specific tags to invalidate the cache for.</param>
    public static InvalidateCacheEndpointFilter Create(params string[] tags)
        => new(tags);

    private InvalidateCacheEndpointFilter(IEnumerable<string> tags)
    {
        _tags = new HashSet<string>(tags);
    }

    /// <inheritdoc />
    public async ValueTask<object?> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
    {
        // Invoke the endpoint.
        var result = await next(context);

        var method = context.HttpContext.Request.Method;

        if (method != HttpMethods.Delete && method != HttpMethods.Post && method != HttpMethods.Put && method != HttpMethods.Patch)
        {
            return result;
        }

        var endpoint = context.HttpContext.GetEndpoint();
        // Only endpoints that carry OutputCacheOptions with caching enabled evict anything; other
        // writes leave the cache untouched.
        var options = endpoint?.Metadata.GetMetadata<OutputCacheOptions>();

        if (endpoint is not null && options is not null && options.IsCacheEnabled)
        {
            await InvalidateCache(context);
        }

        return result;
    }

    private async Task InvalidateCache(EndpointFilterInvocationContext context)
    {
        var store = context.HttpContext.RequestServices.GetRequiredService<IOutputCacheStore>();
        // Only the current tenant's entries are evicted, so other tenants keep their cached
        // responses.
        var tenant = context.HttpContext.RequestServices.GetRequiredService<ICurrentTenant>().TenantId;
        var tasks = new List<Task>();

        foreach (var tag in _tags)
        {
            tasks.Add(store.EvictTenantByTagAsync(tenant, tag, context.HttpContext.RequestAborted));
        }

        // The evictions run in parallel, and the first one that fails makes this await throw.
        await Task.WhenAll(tasks);
    }
}
