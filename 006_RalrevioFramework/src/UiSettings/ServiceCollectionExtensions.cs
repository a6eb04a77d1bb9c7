using Microsoft.Extensions.DependencyInjection.Extensions;

namespace Ralrevio.Framework.UiSettings;

/// <summary>
/// Extension methods to configure UI Settings services.
/// </summary>
public static class ServiceCollectionExtensions
{
    /// <summary>
    /// Configure UI Setting services.
    /// </summary>
    /// <param name="services">Microsoft <see cref="IServiceCollection"/>.</param>
    /// <param name="configure">Configuration action.</param>
    public static UiSettingsModuleBuilder AddUiSettings(
        this IServiceCollection services,
        Action<UiSettingsOptions>? configure = null)
    {
        // Values from the "UiSettingsApi" configuration section are bound first; the configure
        // action runs afterwards and so overrides them.
        services.AddOptions<UiSettingsOptions>().BindConfiguration("UiSettingsApi");

        if (configure != null)
        {
            services.Configure(configure);
        }

        var builder = new UiSettingsModuleBuilder(services);

        // Register services.
        builder.WithInMemoryStore();

        return builder;
    }
}
