using Ralrevio.Framework.Core;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// Extension methods for <see cref="IServiceCollection"/> to configure Settings.
/// </summary>
public static class ServiceCollectionExtensions
{
    /// <summary>
    /// Registers core Settings components into DI container.
    /// </summary>
    /// <param name="services"> <see cref="IServiceCollection"/> instance.</param>
    /// <param name="config"> Action to configure settings options.</param>
    /// <returns>Instance of <see cref="SettingsRegistrator"/> for Settings configuration.</returns>
    public static SettingsRegistrator AddSettings(this IServiceCollection services, Action<SettingsOptions>? config = null)
    {
        // The order of registration matters: SettingsProvider walks this list in reverse, so
        // tenant-user values win over user, user over tenant, tenant over global, and global over
        // defaults.
        services.Configure<SettingsOptions>(options =>
        {
            options.ValueProviders.Add<DefaultValueSettingsValueProvider>();
            options.ValueProviders.Add<GlobalSettingsValueProvider>();
            options.ValueProviders.Add<TenantSettingsValueProvider>();
            options.ValueProviders.Add<UserSettingsValueProvider>();
            options.ValueProviders.Add<TenantUserSettingsValueProvider>();
        });

        if (config is not null)
        {
            // Applied after the built-in providers, so a caller's delegate can add to, remove from
            // or reorder the list set up above.
            services.Configure(config);
        }

        // Default values come from a singleton, while the other providers are scoped because they
        // read the current tenant or user of the request.
        services.AddSingleton<DefaultValueSettingsValueProvider>();
        services.AddScoped<GlobalSettingsValueProvider>();
        services.AddScoped<TenantSettingsValueProvider>();
        services.AddScoped<UserSettingsValueProvider>();
        services.AddScoped<TenantUserSettingsValueProvider>();

        services.AddScoped<ISettingsProvider, SettingsProvider>();
        services.AddScoped<ISettingsManager, SettingsManager>();
        // The in-memory store is only the default; WithSettingsStore replaces this registration.
        services.AddSingleton<ISettingsStore, InMemorySettingsStore>();
        services.AddSingleton<ISettingsNameProvider, TypeNameSettingsNameProvider>();

        return new SettingsRegistrator(services);
    }

    /// <summary>
    /// Registers Settings API <see href="https://learn.microsoft.com/en-us/aspnet/core/fundamentals/minimal-apis?view=aspnetcore-8.0"/>
    /// endpoints into DI container + specific authorization handlers for each endpoint.
    /// </summary>
    /// <param name="services"> <see cref="IServiceCollection"/> instance.</param>
    /// <param name="config"> Action to configure settings API. This configuration action must be passed if the Settings API endpoints are to
    /// be registered into DI container.</param>
    /// <returns> <see cref="IServiceCollection"/> instance.</returns>
    public static IServiceCollection AddSettingsApi(this IServiceCollection services, Action<SettingsApiOptions>? config = null)
    {
        services.AddOptions<SettingsApiOptions>();
        if (config is not null)
        {
            services.Configure(config);
        }

        // The handler is chosen when the scope resolves it, so it reads the final
        // SettingsApiOptions after every Configure delegate has run.
        services.AddScoped<IAuthorizationHandler>(x =>
        {
            var settings = x.GetRequiredService<IOptions<SettingsApiOptions>>().Value;

            // The route-id check is needed only when a user or tenant-user endpoint is enabled;
            // otherwise the requirement always succeeds.
            if (settings.Endpoints.User != SettingsApiOptions.SettingsApiEndpoint.None
                || settings.Endpoints.TenantUser != SettingsApiOptions.SettingsApiEndpoint.None)
            {
                return new RouteIdMustBeCurrentUserIdHandler(
                    x.GetRequiredService<IHttpContextAccessor>(),
                    x.GetRequiredService<ICurrentUser>(),
                    x.GetRequiredService<ILogger<RouteIdMustBeCurrentUserIdHandler>>());
            }
            return AlwaysSucceedAuthorizationHandler<RouteIdMustBeCurrentUserId>.Instance;
        });

        return services;
    }
}
