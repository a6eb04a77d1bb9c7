/*
 * Maps HTTP endpoints by resolving every IApiBuilderDirector from the application's services. Each
 * director then builds onto the same route builder.
 */
using Ralrevio.Utils;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Routing;
using Microsoft.Extensions.DependencyInjection;

namespace Ralrevio.Framework.Modules;

public static class EndpointRouteBuilderExtensions
{
    /// <summary>
    /// Maps modules for request handling.
    /// </summary>
    /// <param name="app">WebApplication.</param>
    public static IEndpointRouteBuilder MapModules(this WebApplication app)
    {
        IEndpointRouteBuilder endpoints = Check.NotNull(app, nameof(app));
        // Directors run in the order the container returns them. With none registered, the loop
        // does nothing and the app is returned unchanged.
        var directors = endpoints.ServiceProvider.GetServices<IApiBuilderDirector>();

        foreach (var director in directors)
        {
            director.Build(endpoints);
        }

        return endpoints;
    }
}
