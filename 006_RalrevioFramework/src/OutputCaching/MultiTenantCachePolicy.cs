using System.Runtime.CompilerServices;
using Microsoft.AspNetCore.OutputCaching;
using Ralrevio.Framework.Identity;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Output cache policy aware of multi-tenancy. Fully replaces default output cache policy, but is based on
/// the default ASP.NET Core output cache policy.
/// </summary>
internal class MultiTenantCachePolicy : IOutputCachePolicy
{
    internal static MultiTenantCachePolicy Instance { get; } = new();

    /// <summary>
    /// Determines whether the response to this request is cacheable.
    /// See <remarks>https://github.com/dotnet/AspNetCore/blob/main/src/Middleware/OutputCaching/src/OutputCaching/OutputCachePolicy.cs</remarks>.
    /// </summary>
    /// <param name="context">The client request context.</param>
    /// <param name="cancellation">The <see cref="CancellationToken"/> used to propagate notifications that the operation should be canceled.</param>
    public ValueTask CacheRequestAsync(OutputCacheContext context, CancellationToken cancellation)
    {
        // Caching is attempted only for GET or HEAD requests that also either vary by a resolved
        // user or are unauthenticated.
        var attemptOutputCaching = AttemptOutputCaching(context) && VaryByCurrentUser(context);
        // Caching stays switched on for every request so that tags and vary rules still apply; the
        // lookup and storage flags decide whether the cache is actually used.
        context.EnableOutputCaching = true;
        context.AllowCacheLookup = attemptOutputCaching;
        context.AllowCacheStorage = attemptOutputCaching;
        context.AllowLocking = true;

        // Vary by any query by default
        context.CacheVaryByRules.QueryKeys = new StringValues("*");

        // Tags are added after the vary rules are set so that every cached entry carries the
        // tenant tag that InvalidateCacheEndpointFilter evicts by.
        AddTenantTags(context);

        return ValueTask.CompletedTask;
    }

    private static void AddTenantTags(OutputCacheContext context)
    {
        var tenant = context.HttpContext.RequestServices.GetRequiredService<ICurrentTenant>().TenantId;

        var tags = new HashSet<string>();
        // The tenant tags are collected into a separate set first, because context.Tags cannot be
        // changed while it is being enumerated.
        foreach (var tag in context.Tags)
        {
            tags.Add(OutputCacheTagHelper.GetTenantTag(tenant, tag));
        }

        context.Tags.UnionWith(tags);
        // The tenant-wide tag lets all of one tenant's entries be evicted together.
        context.Tags.Add(OutputCacheTagHelper.GetTenantTag(tenant));
    }

    private static bool VaryByCurrentUser(OutputCacheContext context)
    {
        var currentUser = context.HttpContext.RequestServices.GetService<ICurrentUser>();
        if (currentUser is not null && currentUser.Id != UserId.Empty)
        {
            // Each user gets a separate cache entry, so one user's settings are never served to
            // another.
            context.CacheVaryByRules.VaryByValues["userId"] = currentUser.Id.ToString();
            return true;
        }

        // Authenticated requests whose user cannot be resolved are not shared between users
        return context.HttpContext.User?.Identity?.IsAuthenticated != true;
    }

    /// <summary>
    /// Determines whether the response for this request should be served from cache.
    /// See <remarks>https://github.com/dotnet/AspNetCore/blob/main/src/Middleware/OutputCaching/src/OutputCaching/OutputCachePolicy.cs</remarks>.
    /// </summary>
    /// <param name="context">Output cache context.</param>
    /// <param name="cancellation">The <see cref="CancellationToken"/> used to propagate notifications that the operation should be canceled.</param>
    public ValueTask ServeFromCacheAsync(OutputCacheContext context, CancellationToken cancellation)
    {
        return ValueTask.CompletedTask;
    }

    /// <summary>
    /// Determines whether the response for this request should be stored in cache.
    /// See <remarks>https://github.com/dotnet/AspNetCore/blob/main/src/Middleware/OutputCaching/src/OutputCaching/OutputCachePolicy.cs</remarks>.
    /// </summary>
    /// <param name="context">Output cache context.</param>
    /// <param name="cancellation">The <see cref="CancellationToken"/> used to propagate notifications that the operation should be canceled.</param>
    public ValueTask ServeResponseAsync(OutputCacheContext context, CancellationToken cancellation)
    {
        var response = context.HttpContext.Response;
        // Verify existence of cookie headers
        if (!StringValues.IsNullOrEmpty(response.Headers.SetCookie))
        {
            context.AllowCacheStorage = false;
            return ValueTask.CompletedTask;
        }
        // Verify the status code
        if (response.StatusCode != StatusCodes.Status200OK)
        {
            context.AllowCacheStorage = false;
            return ValueTask.CompletedTask;
        }

        return ValueTask.CompletedTask;
    }

    private static bool AttemptOutputCaching(OutputCacheContext context)
    {
        // Check if the current request fulfills the requirements to be cached
        var request = context.HttpContext.Request;

        // Verify the method
        if (!HttpMethods.IsGet(request.Method) && !HttpMethods.IsHead(request.Method))
        {
            return false;
        }

        return true;
    }
}
