/*
 * Maps GET and PUT endpoints for tenant-level and user-level UI settings on a root group, using
 * the path templates in UiSettingsOptions. Each handler first asks IAuthorizationProvider whether
 * the tenant, or the tenant and user pair, may be accessed, and returns 403 if not. Only then does
 * it read from or write to IUiSettingsStore. When output caching is enabled, the cache metadata
 * and filters go on the whole group, while only the GET endpoints also get WithCache. The group is
 * returned so callers can add more conventions.
 */
using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.OutputCaching;

namespace Ralrevio.Framework.UiSettings;

public static class EndpointRouteBuilderExtensions
{
    public static RouteGroupBuilder MapUiSettings(this IEndpointRouteBuilder endpoints)
    {
        var uiOption = endpoints.ServiceProvider.GetRequiredService<IOptions<UiSettingsOptions>>().Value;

        // With a root group, the configured templates act as full paths; by default tenant
        // settings map to "api/{tenantId}/ui-settings/{settingsName}".
        var group = endpoints.MapGroup("/");
        // Caching is set up on the group, so it covers all four endpoints, PUT included.
        AddOutputCaching(uiOption, group);

        MapGetTenantSettings(group, uiOption);
        MapPutTenantSettings(group, uiOption);

        MapGetUserSettings(group, uiOption);
        MapPutUserSettings(group, uiOption);

        return group;
    }

    private static void AddOutputCaching(UiSettingsOptions options, RouteGroupBuilder group)
    {
        // With caching disabled, the group gets no cache metadata and no filters.
        if (options.OutputCache.IsCacheEnabled)
        {
            group.WithMetadata(options.OutputCache);
            group.AddEndpointFilter<OutputCacheHeadersEndpointFilter>();
            // The invalidation filter is built for the configured policy name and, because it sits
            // on the group, runs for every endpoint in it.
            group.AddEndpointFilter(InvalidateCacheEndpointFilter.Create(options.OutputCache.CachePolicyName));
        }
    }

    /// <summary>
    /// GET and PUT share one template and are told apart by HTTP verb; only the GET variant is
    /// given WithCache.
    /// </summary>
    private static void MapGetTenantSettings(IEndpointRouteBuilder endpoints, UiSettingsOptions uiOption)
        => endpoints.MapGet(uiOption.TenantSettingsPathTemplate, OnGetTenantSettings)
        .ProducesGet()
        .WithTags(uiOption.OpenApiTag)
        .WithName("Get tenant UI settings").WithDisplayName("Get tenant UI settings by settings group name.")
        .WithOpenApi()
        .WithCache(uiOption.OutputCache);

    /// <summary>
    /// Accepts&lt;object&gt; with "application/json" describes the body as arbitrary JSON, which is
    /// passed to the store as it was bound.
    /// </summary>
    private static void MapPutTenantSettings(IEndpointRouteBuilder endpoints, UiSettingsOptions uiOption)
        => endpoints.MapPut(uiOption.TenantSettingsPathTemplate, OnPutTenantSettings)
        .ProducesPut()
        .Accepts<object>("application/json")
        .WithTags(uiOption.OpenApiTag)
        .WithName("Create or update tenant UI settings").WithDisplayName("Create or update tenant UI settings by settings group name.")
        .WithOpenApi();

    private static void MapGetUserSettings(IEndpointRouteBuilder endpoints, UiSettingsOptions uiOption)
        => endpoints.MapGet(uiOption.UserSettingsPathTemplate, OnGetUserSettings)
        .ProducesGet()
        .WithTags(uiOption.OpenApiTag)
        .WithName("Get user UI settings").WithDisplayName("Get user UI settings by settings group name.")
        .WithOpenApi()
        .WithCache(uiOption.OutputCache);

    private static void MapPutUserSettings(IEndpointRouteBuilder endpoints, UiSettingsOptions uiOption)
        => endpoints.MapPut(uiOption.UserSettingsPathTemplate, OnPutUserSettings)
        .ProducesPut()
        .Accepts<object>("application/json")
        .WithTags(uiOption.OpenApiTag)
        .WithName("Create or update user UI settings").WithDisplayName("Create or update user UI settings by settings group name.")
        .WithOpenApi();

    /// <summary>
    /// tenantId and settingsName are bound by name, so custom templates should keep the {tenantId}
    /// and {settingsName} placeholders for these values to come from the path.
    /// </summary>
    private static async Task<IResult> OnGetTenantSettings(
        TenantId tenantId,
        string settingsName,
        [FromServices] IUiSettingsStore store,
        [FromServices] IAuthorizationProvider authorizationProvider,
        CancellationToken cancellationToken)
    {
        // Authorization runs before any store call, so a denied request never reads from the
        // store.
        if (!await authorizationProvider.IsTenantAuthorized(tenantId, cancellationToken))
        {
            return Forbidden();
        }

        var settings = await store.GetTenantSettingsAsync(tenantId, settingsName, cancellationToken);

        // A null result from the store becomes 204 rather than 404, so a settings group that was
        // never saved reads as empty.
        return settings == null ? Results.NoContent() : Results.Ok(settings);
    }

    private static async Task<IResult> OnPutTenantSettings(
        TenantId tenantId,
        string settingsName,
        [FromBody] object settings,
        [FromServices] IUiSettingsStore store,
        [FromServices] IAuthorizationProvider authorizationProvider,
        CancellationToken cancellationToken)
    {
        if (!await authorizationProvider.IsTenantAuthorized(tenantId, cancellationToken))
        {
            return Forbidden();
        }

        // The whole body is handed to the store under the tenant and settings name; the store
        // decides whether an existing value is replaced.
        await store.SaveTenantSettingsAsync(tenantId, settingsName, settings, cancellationToken);

        // Returns 200 with no body, whether the settings were created or updated.
        return Results.Ok();
    }

    private static async Task<IResult> OnGetUserSettings(
        TenantId tenantId,
        UserId userId,
        string settingsName,
        [FromServices] IUiSettingsStore store,
        [FromServices] IAuthorizationProvider authorizationProvider,
        CancellationToken cancellationToken)
    {
        // User access is checked with both ids, so the same user id under another tenant is
        // authorized separately.
        if (!await authorizationProvider.IsUserAuthorized(tenantId, userId, cancellationToken))
        {
            return Forbidden();
        }

        var settings = await store.GetUserSettingsAsync(tenantId, userId, settingsName, cancellationToken);

        // Same mapping as the tenant read: no stored settings gives 204, anything else gives 200
        // with the object.
        return settings == null ? Results.NoContent() : Results.Ok(settings);
    }

    private static async Task<IResult> OnPutUserSettings(
        TenantId tenantId,
        UserId userId,
        string settingsName,
        [FromBody] object settings,
        [FromServices] IUiSettingsStore store,
        [FromServices] IAuthorizationProvider authorizationProvider,
        CancellationToken cancellationToken)
    {
        if (!await authorizationProvider.IsUserAuthorized(tenantId, userId, cancellationToken))
        {
            return Forbidden();
        }

        // Saved under the tenant, user and settings name, kept apart from the tenant-level entry
        // with the same settings name.
        await store.SaveUserSettingsAsync(tenantId, userId, settingsName, settings, cancellationToken);

        return Results.Ok();
    }

    /// <summary>
    /// A bare status code result, so a 403 response carries no body.
    /// </summary>
    private static IResult Forbidden()
        => Results.StatusCode(StatusCodes.Status403Forbidden);
}
