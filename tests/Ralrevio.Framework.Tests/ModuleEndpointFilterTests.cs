/*
 * Checks that a filter attached to a module for one HTTP method runs only on that method's
 * endpoints. The test builds a test-server app, registers a module for `Note` with
 * `RejectPostFilter` bound to POST, and maps the module routes. It then sends one POST and one GET
 * under the same tenant.
 */
using System.Net;
using System.Net.Http.Json;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Hosting;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.TestHost;
using Microsoft.Extensions.DependencyInjection;
using Ralrevio.Framework.Modules;
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Tests;

/// <summary>
/// Filters added with ModuleBuilder.WithEndpointFilter reach the module's endpoints, for the methods they name.
/// </summary>
public sealed class ModuleEndpointFilterTests
{
    public sealed class Note : Entity<Guid>
    {
        public string Text { get; set; } = string.Empty;
    }

    /// <summary>
    /// Short-circuits without calling `next`, so the endpoint handler never runs and the 418 can
    /// only come from this filter.
    /// </summary>
    public sealed class RejectPostFilter : IEndpointFilter
    {
        public ValueTask<object?> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
            => ValueTask.FromResult<object?>(Results.StatusCode(StatusCodes.Status418ImATeapot));
    }

    [Fact]
    public async Task WithEndpointFilter_AppliesToTheNamedMethodOnly()
    {
        var builder = WebApplication.CreateBuilder();
        builder.WebHost.UseTestServer();
        builder.Services.AddMultitenant();
        builder.CreateAppBuilder()
            .AddModule<Note>("Notes")
            .WithEndpointFilter<RejectPostFilter>(EndpointMethods.Post);
        await using var app = builder.Build();
        app.UseRouting();
        app.UseMultitenant();
        app.MapModules();
        await app.StartAsync();

        var client = app.GetTestClient();
        // Module routes carry the tenant as a path segment, so a fresh tenant id builds valid URLs
        // like `api/{tenant}/notes`.
        string tenant = TenantId.New().ToString();
        Assert.Equal((HttpStatusCode)418, (await client.PostAsJsonAsync($"api/{tenant}/notes", new { text = "x" })).StatusCode);
        // A 404 for a random id shows the GET handler itself ran; had the POST-only filter been
        // applied here, the answer would be 418.
        Assert.Equal(HttpStatusCode.NotFound, (await client.GetAsync($"api/{tenant}/notes/{Guid.NewGuid()}")).StatusCode);
    }
}
