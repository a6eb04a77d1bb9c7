/*
 * Runs the example web service. Requests sign in through the header scheme, which is also the
 * scheme named for authorizing every endpoint by default, and then pass through multitenancy,
 * current-user and multi-tenant output caching. An audited Orders CRUD module, settings with a
 * seed initializer, UI settings and two catalogs are registered, and their endpoints are mapped
 * after the middleware.
 */
using Microsoft.AspNetCore.Authentication;
using Ralrevio.Framework;
using Ralrevio.Framework.Example;
using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Modules;
using Ralrevio.Framework.Multitenant;
using Ralrevio.Framework.OutputCaching;
using Ralrevio.Framework.Settings;
using Ralrevio.Framework.UiSettings;
using Ralrevio.Framework.UniCatalog;

var builder = WebApplication.CreateBuilder(args);

builder.Services
    .AddAuthentication(HeaderAuthenticationHandler.SchemeName)
    .AddScheme<AuthenticationSchemeOptions, HeaderAuthenticationHandler>(HeaderAuthenticationHandler.SchemeName, null);
builder.Services.AddAuthorization(o => o.AuthorizeAllEndpointsByDefault([HeaderAuthenticationHandler.SchemeName]));

builder.Services.AddMultitenant();
builder.Services.AddCurrentUser();
// These policy names must match the ones passed to WithCachePolicy for the Orders module and the
// UI settings. Both policies expire entries after five minutes.
builder.Services.AddOutputCache(o =>
{
    o.AddMultiTenantPolicy("orders", p => p.Expire(TimeSpan.FromMinutes(5)));
    o.AddMultiTenantPolicy("ui-settings", p => p.Expire(TimeSpan.FromMinutes(5)));
});
builder.Services.AddDistributedMemoryCache();

// CRUD module with validator, domain event handler, audit stamps and output cache.
builder.CreateAppBuilder(r => r.AddAuditExtension(new CurrentUserOptions().UserIdClaimType, typeof(Order).Assembly))
    .AddModule<Order>("Orders")
    .WithValidator<OrderValidator>()
    .WithEventHandler<OrderTotalHandler>()
    .WithCachePolicy("orders");

builder.Services.AddSettings();
builder.Services.AddSettingsApi(o => o.AddSettingType<ThemeSettings>());
builder.Services.AddScoped<IStoreInitializer, SeedSettingsInitializer>();

builder.Services.AddUiSettings().WithCachePolicy("ui-settings");

builder.Services.AddUniCatalog()
    .WithCatalogs(c =>
    {
        // The countries catalog is read-only and cacheable. Its initializer ignores the tenant and
        // returns the same three items for every tenant.
        c.AddCatalog("countries")
            .ReadOnly()
            .AllowCache()
            .WithDataInitializer((tenantId, catalog, httpContext) => Task.FromResult<IEnumerable<UniCatalogItem>>(
            [
                new("SK", "Slovakia"),
                new("CZ", "Czechia"),
                new("AT", "Austria"),
            ]));
        c.AddCatalog("colors")
            .WithValidator(v => v.RuleForCode(withDefaultValidation: true));
    });

var app = builder.Build();

// Routing runs before the tenant and authentication middleware. Output caching comes after
// authorization, so authorization is checked before a cached response can be returned.
app.UseRouting();
app.UseMultitenant();
app.UseAuthentication();
app.UseAuthorization();
app.UseOutputCache();

app.MapModules();
app.MapSettingsApi();
app.MapUiSettings();
app.MapUniCatalog();

app.Run();

public partial class Program;
