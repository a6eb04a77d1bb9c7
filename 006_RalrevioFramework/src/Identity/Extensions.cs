using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.DependencyInjection.Extensions;

namespace Ralrevio.Framework.Identity;

/// <summary>
/// Contains methods extending service collection for Current User component.
/// </summary>
public static class Extensions
{
    /// <summary>
    /// Registers current user component with provided registration and required services.
    /// Registers implementation <see cref="CurrentUser"/> for interface <see cref="ICurrentUser"/>.
    /// </summary>
    /// <param name="services"><see cref="IServiceCollection"/>.</param>
    /// <param name="configure">Optional configuration of <see cref="CurrentUserOptions"/>.</param>
    /// <returns><see cref="IServiceCollection"/>.</returns>
    public static IServiceCollection AddCurrentUser(this IServiceCollection services, Action<CurrentUserOptions>? configure = null)
    {
        // Needed because the default accessor reads the principal from the current HttpContext.
        services.AddHttpContextAccessor();
        // TryAdd keeps any implementation registered earlier. One registered later also wins,
        // because single-service resolution takes the last registration.
        services.TryAddSingleton<ICurrentUserAccessor, HttpContextCurrentUserAccessor>();
        services.TryAddSingleton<ICurrentUserIdProvider, DefaultCurrentUserIdProvider>(); // Custom user provider can be registered outside and overrides this implementation
        // Scoped, as ICurrentUser requires, so singletons must not take it directly.
        services.TryAddScoped<ICurrentUser, CurrentUser>();

        // The "CurrentUser" configuration section is bound first. The configure delegate is
        // registered after it, so its values override configuration.
        services.AddOptions<CurrentUserOptions>()
            .BindConfiguration("CurrentUser");

        if (configure is not null)
        {
            services.Configure<CurrentUserOptions>(configure);
        }

        return services;
    }

    /// <summary>
    /// Registers current user component with provided registration and required services.
    /// Registers implementation <typeparamref name="TImplementation"/> as scoped service.
    /// </summary>
    /// <param name="services"><see cref="IServiceCollection"/>.</param>
    /// <param name="configure">Optional configuration of <see cref="CurrentUserOptions"/>.</param>
    /// <returns><see cref="IServiceCollection"/>.</returns>
    public static IServiceCollection AddCurrentUser<TImplementation>(this IServiceCollection services, Action<CurrentUserOptions>? configure = null)
        where TImplementation : class, ICurrentUser
    {
        services.AddCurrentUser(configure);
        // Registers TImplementation only as itself. ICurrentUser still resolves to CurrentUser.
        services.AddScoped<TImplementation>();

        return services;
    }

    /// <summary>
    /// Registers current user component with provided registration and required services.
    /// Registers implementation <typeparamref name="TImplementation"/> for interface <typeparamref name="TCurrentUser"/>.
    /// </summary>
    /// <param name="services"><see cref="IServiceCollection"/>.</param>
    /// <returns><see cref="IServiceCollection"/>.</returns>
    public static IServiceCollection AddCurrentUser<TCurrentUser, TImplementation>(this IServiceCollection services)
        where TCurrentUser : class, ICurrentUser
        where TImplementation : class, TCurrentUser
    {
        // This overload takes no configure delegate, so options come only from the "CurrentUser"
        // section. ICurrentUser itself stays mapped to CurrentUser.
        services.AddCurrentUser();
        services.AddScoped<TCurrentUser, TImplementation>();

        return services;
    }

    /// <summary>
    /// Gets value for given claim.
    /// </summary>
    /// <param name="currentUser"><see cref="ICurrentUser"/> instance.</param>
    /// <param name="claimType">Reqested claim type.</param>
    /// <returns>Claim value or <c>null</c>.</returns>
    public static string? FindClaimValue(this ICurrentUser currentUser, string claimType)
    {
        // Value of the first matching claim, or null when the claim is absent.
        return currentUser.FindClaim(claimType)?.Value;
    }
}
