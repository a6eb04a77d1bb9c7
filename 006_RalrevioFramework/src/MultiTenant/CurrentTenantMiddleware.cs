using Ralrevio.Framework.Multitenant;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Framework.MultiTenant;

/// <summary>
/// Middleware pre určenie a nastavenie aktuálneho multi tenanta. Sprístupnenie Singleton inštancie pre using.
/// </summary>
internal class CurrentTenantMiddleware
{
    /// <summary>
    /// Singleton inštancia middleware.
    /// </summary>
    internal static CurrentTenantMiddleware Instance = new CurrentTenantMiddleware();

    /// <summary>
    /// Metóda pre obsluhu requestu.
    /// </summary>
    /// <param name="context">Kontext.</param>
    /// <param name="next">Funkcia prejde na ďalšiu metódu a nastaví request.</param>
    internal static async Task Handler(HttpContext context, Func<Task> next)
    {
        // Both services come from the request scope, so scoped registrations get the instances of
        // this request.
        var tenantResolver = context.RequestServices.GetRequiredService<ITenantResolver>();
        var currentTenantAccessor = context.RequestServices.GetRequiredService<ICurrentTenantAccessor>();
        // Set before next() so everything later in the pipeline sees the tenant. An empty resolved
        // id is stored as CurrentTenantInfo.Empty.
        currentTenantAccessor.CurrentTenant = CurrentTenantInfo.Create(await tenantResolver.ResolveAsync(context));

        await next();
    }
}
