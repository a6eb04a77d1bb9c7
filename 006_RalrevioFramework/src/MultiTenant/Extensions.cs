using Ralrevio.Framework.MultiTenant;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;

namespace Ralrevio.Framework.Multitenant;

/// <summary>
/// Extension methods for integration <see cref="TenantId"/> in ASP.NET Core application with integrated dependency injection.
/// </summary>
public static partial class Extensions
{
    /// <summary>
    /// Adds services required for support <see cref="TenantId"/>.
    /// </summary>
    /// <param name="services">Service collection.</param>
    /// <returns>Service collection.</returns>
    public static IServiceCollection AddMultitenant(this IServiceCollection services)
    {
        // TryAdd registrations leave any resolver, accessor or current-tenant service registered
        // earlier in place, so an application can swap in its own before or after calling this.
        services.TryAddSingleton<ITenantResolver, UrlSegmentTenantResolver>();
        services.TryAddSingleton<ICurrentTenantAccessor, AsyncLocalCurrentTenantAccessor>();
        // Transient, so each resolution gets a fresh wrapper over the singleton accessor.
        services.TryAddTransient<ICurrentTenant, CurrentTenant>();

        return services;
    }
}
