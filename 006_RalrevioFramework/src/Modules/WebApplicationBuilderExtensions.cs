using Ralrevio.Framework.Mediator;
using Microsoft.AspNetCore.Builder;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Provide extensions for <see cref="WebApplicationBuilder"/>.
/// </summary>
public static class WebApplicationBuilderExtensions
{
    /// <summary>
    /// Provides configuration for building application.
    /// </summary>
    /// <param name="builder">The web application builder which with get new instance of IApplicationBuilder.</param>
    /// <param name="action">Default configuration enabled by extension class.</param>
    /// <returns>Return the reference to configured application.</returns>
    public static IApplicationBuilder CreateAppBuilder(this WebApplicationBuilder builder, Action<DefaultRegistrator>? action = null)
    {
        // The event publisher is always registered, whether or not a configuration action is
        // given.
        builder.Services.AddEventPublisher();
        var registrator = new DefaultRegistrator(builder.Services);
        if (action is not null)
        {
            // The registrator adds its defaults straight into builder.Services, so they have to be
            // registered before the ApplicationBuilder below is created from that collection.
            action(registrator);
        }

        return new ApplicationBuilder(builder.Services);
    }
}
