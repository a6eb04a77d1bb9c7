using Ralrevio.Framework.MultiTenant;
using Microsoft.AspNetCore.Builder;

namespace Ralrevio.Framework.Multitenant;

public static partial class Extensions
{
    /// <summary>
    /// Adds the <see cref="CurrentTenantMiddleware"/> middleware to the <paramref name="app"/> specified,
    /// which enables <see cref="ICurrentTenant"/> context capabilities..
    /// </summary>
    /// <param name="app">
    /// The <see cref="IApplicationBuilder"/> to add the middleware to.
    /// </param>
    /// <returns>
    /// A reference to the <paramref name="app"/> after the operation has completed.
    /// </returns>
    public static IApplicationBuilder UseMultitenant(this IApplicationBuilder app)
    {
        // The server features collection acts as a marker, so calling this twice adds the
        // middleware to the pipeline only once.
        if (app.ServerFeatures.Get<CurrentTenantMiddleware>() is CurrentTenantMiddleware)
        {
            return app;
        }

        // The marker is set before the handler is added, so any later call sees it and returns
        // early.
        app.ServerFeatures.Set(CurrentTenantMiddleware.Instance);
        return app.Use(CurrentTenantMiddleware.Handler);
    }
}
