/*
 * Registers minimal-API GET and PUT endpoints that read and write one settings type in five
 * scopes: tenant-user, user, tenant, global and current. MapSettingsApi calls one mapping method
 * per scope; four of them pass a GET/PUT handler pair to MapSettingsApiCore, while the current
 * scope is mapped separately with a GET only. For each scope, the route template, the enabled
 * endpoint kinds and the authorization policy are picked from SettingsApiOptions by matching the
 * scope string, and output caching is attached when it is enabled. The handlers answer 400 for an
 * empty tenant or user id and 204 when no value is stored, and otherwise delegate to
 * ISettingsManager or, for the current scope, to ISettingsProvider.
 */
using Ralrevio.Framework.Extensions;
using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;
using Ralrevio.Framework.OutputCaching;
using Microsoft.AspNetCore.Authorization;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Http.HttpResults;
using Microsoft.AspNetCore.Mvc;
using Microsoft.AspNetCore.Routing;
using Microsoft.Extensions.Logging;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// One instance per settings type; the scope names matched below, such as TenantUserScope and
/// GlobalScope, are inherited from SettingsApiContext.
/// </summary>
internal sealed class SettingsApiContext<TSetting> : SettingsApiContext, ISettingsApiContext<TSetting>
    where TSetting : class
{
    public Type SettingType { get; } = typeof(TSetting);

    public void MapSettingsApi(
        IEndpointRouteBuilder endpoints,
        ISettingsNameProvider nameProvider,
        SettingsApiOptions options,
        ILogger<SettingsApi> logger)
    {
        // Each scope is mapped independently; a scope whose configured endpoint flags are None
        // registers nothing and writes no log line.
        MapTenantUserSettingsApi(endpoints, nameProvider, options, logger);
        MapUserSettingsApi(endpoints, nameProvider, options, logger);
        MapTenantSettingsApi(endpoints, nameProvider, options, logger);
        MapGlobalSettingsApi(endpoints, nameProvider, options, logger);
        MapCurrentSettingsApi(endpoints, nameProvider, options, logger);
    }

    private void MapTenantUserSettingsApi(
        IEndpointRouteBuilder endpoints,
        ISettingsNameProvider nameProvider,
        SettingsApiOptions options,
        ILogger<SettingsApi> logger)
    {
        // The tuple holds method groups converted to Delegate, so the minimal-API binder inspects
        // each handler's parameters to bind ids, body and services.
        MapSettingsApiCore(
            endpoints,
            nameProvider,
            TenantUserScope,
            options,
            logger,
            (OnGetForTenantUser, OnPutForTenantUser)
        );
    }

    private static void MapUserSettingsApi(
        IEndpointRouteBuilder endpoints,
        ISettingsNameProvider nameProvider,
        SettingsApiOptions options,
        ILogger<SettingsApi> logger)
    {
        MapSettingsApiCore(
            endpoints,
            nameProvider,
            UserScope,
            options,
            logger,
            (OnGetForUser, OnPutForUser)
        );
    }

    private static void MapTenantSettingsApi(
        IEndpointRouteBuilder endpoints,
        ISettingsNameProvider nameProvider,
        SettingsApiOptions options,
        ILogger<SettingsApi> logger)
    {
        MapSettingsApiCore(
            endpoints,
            nameProvider,
            TenantScope,
            options,
            logger,
            (OnGetForTenant, OnPutForTenant)
        );
    }

    private static void MapGlobalSettingsApi(
        IEndpointRouteBuilder endpoints,
        ISettingsNameProvider nameProvider,
        SettingsApiOptions options,
        ILogger<SettingsApi> logger)
    {
        MapSettingsApiCore(
            endpoints,
            nameProvider,
            GlobalScope,
            options,
            logger,
            (OnGetGlobal, OnPutGlobal)
        );
    }

    /// <summary>
    /// Builds the route by taking the scope's template and replacing the
    /// SettingsApiOptions.SettingNameKey placeholder with the webalized setting name, then maps GET
    /// and/or PUT on that route relative to the given endpoints.
    /// </summary>
    private static void MapSettingsApiCore(
        IEndpointRouteBuilder endpoints,
        ISettingsNameProvider nameProvider,
        string scope,
        SettingsApiOptions options,
        ILogger<SettingsApi> logger,
        (Delegate getHandler, Delegate putHandler) handlers)
    {
        string settingName = nameProvider.GetName<TSetting>();

        string route = GetEndpointRoute(scope, options).Replace(SettingsApiOptions.SettingNameKey, settingName.Webalize());

        // settingUrl is used only in the debug messages; e.g. prefix "api/settings/" and route
        // "global/theme" give "api/settings/global/theme", since TrimEnd stops a doubled slash.
        string settingUrl = $"{options.RoutePrefix.TrimEnd('/')}/{route}";
        // Flags value: a scope can enable Get, Put or both, and each is checked separately below.
        var endpointTypes = GetEndpointTypes(scope, options);

        // GET is mapped only when a handler is supplied and the scope's flags include Get.
        if (handlers.getHandler is not null && endpointTypes.HasFlag(SettingsApiOptions.SettingsApiEndpoint.Get))
        {
            logger.LogDebug("Map GET {settingsScope} endpoint for settings type '{settingsType}' with name '{settingsName}' on URL '{settingsUrl}'.",
                scope, typeof(TSetting).FullName, settingName, settingUrl);

            // The Produces calls only document responses for API metadata: 200 with the setting,
            // 400 for an empty id, 204 when nothing is stored.
            var routeBuilder = endpoints
                .MapGet(route, handlers.getHandler)
                .Produces<TSetting>(StatusCodes.Status200OK)
                .Produces(StatusCodes.Status400BadRequest)
                .Produces(StatusCodes.Status204NoContent)
                .WithName($"Get {scope} settings for '{settingName}'")
                .WithSummary($"Get value of specified setting in {scope} scope.");

            // Authorization and caching are attached to each endpoint separately, so GET and PUT
            // of one scope share the same policy and cache settings.
            SetAuthorizationPolicy(routeBuilder, scope, options);
            AddOutputCaching(options, routeBuilder);
        }

        if (handlers.putHandler is not null && endpointTypes.HasFlag(SettingsApiOptions.SettingsApiEndpoint.Put))
        {
            logger.LogDebug("Map PUT {settingsScope} endpoint for settings type '{settingsType}' with name '{settingsName}' on URL '{settingsUrl}'.",
                scope, typeof(TSetting).FullName, settingName, settingUrl);

            // Accepts declares a JSON body of TSetting, which binds to the handler's TSetting
            // value parameter.
            var routeBuilder = endpoints
                .MapPut(route, handlers.putHandler)
                .Produces(StatusCodes.Status200OK)
                .Produces(StatusCodes.Status400BadRequest)
                .Accepts<TSetting>("application/json")
                .WithName($"Put {scope} settings for '{settingName}'")
                .WithSummary($"Save value of specified setting in {scope} scope.");

            SetAuthorizationPolicy(routeBuilder, scope, options);
            AddOutputCaching(options, routeBuilder);
        }
    }

    /// <summary>
    /// Does nothing unless IsCacheEnabled; otherwise applies the named cache policy, adds two
    /// endpoint filters built around that same policy name, and stores the cache options as
    /// endpoint metadata. It is applied to PUT endpoints as well as GET.
    /// </summary>
    private static void AddOutputCaching(SettingsApiOptions options, RouteHandlerBuilder route)
    {
        OutputCacheOptions outputCacheOptions = options.Endpoints.OutputCache;
        if (outputCacheOptions.IsCacheEnabled)
        {
            route.WithCache(outputCacheOptions.CachePolicyName);
            route.AddEndpointFilter<OutputCacheHeadersEndpointFilter>();
            route.AddEndpointFilter(InvalidateCacheEndpointFilter.Create(outputCacheOptions.CachePolicyName));
            route.WithMetadata(outputCacheOptions);
        }
    }

    /// <summary>
    /// Same route and flag lookup as MapSettingsApiCore, but only a GET is ever mapped here, even
    /// if the current-scope flags include Put.
    /// </summary>
    private static void MapCurrentSettingsApi(
        IEndpointRouteBuilder endpoints,
        ISettingsNameProvider nameProvider,
        SettingsApiOptions options,
        ILogger<SettingsApi> logger)
    {
        string settingName = nameProvider.GetName<TSetting>();

        string route = GetEndpointRoute(CurrentScope, options).Replace(SettingsApiOptions.SettingNameKey, settingName.Webalize());

        string settingUrl = $"{options.RoutePrefix.TrimEnd('/')}/{route}";
        var endpointTypes = GetEndpointTypes(CurrentScope, options);
        if (endpointTypes.HasFlag(SettingsApiOptions.SettingsApiEndpoint.Get))
        {
            logger.LogDebug("Map GET {settingsScope} endpoint for settings type '{settingsType}' with name '{settingsName}' on URL '{settingsUrl}'.",
                CurrentScope, typeof(TSetting).FullName, settingName, settingUrl);

            // No 400 is documented because OnGetCurrent takes no ids to validate;
            // Produces<TSetting>() documents the default 200.
            var routeBuilder = endpoints
                .MapGet(route, OnGetCurrent)
                .Produces<TSetting>()
                .Produces(StatusCodes.Status204NoContent)
                .WithName($"Get {CurrentScope} settings for '{settingName}'")
                .WithSummary($"Get value of specified setting in current scope.");

            SetAuthorizationPolicy(routeBuilder, CurrentScope, options);
            AddOutputCaching(options, routeBuilder);
        }
    }

    private static string GetEndpointRoute(string scope, SettingsApiOptions options)
    {
        // An unrecognized scope yields an empty template; GetEndpointTypes returns None for the
        // same scope, so nothing is mapped on it.
        return scope switch
        {
            TenantUserScope => options.TenantUserRouteTemplate,
            UserScope => options.UserRouteTemplate,
            TenantScope => options.TenantRouteTemplate,
            GlobalScope => options.GlobalRouteTemplate,
            CurrentScope => options.CurrentRouteTemplate,
            _ => "",
        };
    }

    /// <summary>
    /// Tenant-user and user scopes fall back to the UserDefault policy when none is configured;
    /// tenant, global and current scopes have no fallback, so a null option leaves the endpoint
    /// without a RequireAuthorization call.
    /// </summary>
    private static void SetAuthorizationPolicy(RouteHandlerBuilder route, string scope, SettingsApiOptions options)
    {
        AuthorizationPolicy? policy = scope switch
        {
            TenantUserScope => options.Authorization.TenantUser ?? SettingsApiOptions.AuthorizationPolicies.UserDefault,
            UserScope => options.Authorization.User ?? SettingsApiOptions.AuthorizationPolicies.UserDefault,
            TenantScope => options.Authorization.Tenant,
            GlobalScope => options.Authorization.Global,
            CurrentScope => options.Authorization.Current,
            _ => null,
        };

        if (policy is not null)
        {
            route.RequireAuthorization(policy);
        }
    }

    /// <summary>
    /// The switch mirrors GetEndpointRoute; any scope outside the five known names gets None.
    /// </summary>
    private static SettingsApiOptions.SettingsApiEndpoint GetEndpointTypes(string scope, SettingsApiOptions options)
    {
        return scope switch
        {
            TenantUserScope => options.Endpoints.TenantUser,
            UserScope => options.Endpoints.User,
            TenantScope => options.Endpoints.Tenant,
            GlobalScope => options.Endpoints.Global,
            CurrentScope => options.Endpoints.Current,
            _ => SettingsApiOptions.SettingsApiEndpoint.None,
        };
    }

    /// <summary>
    /// Takes no tenant, user or cancellation token; choosing which value is current is left to
    /// ISettingsProvider.GetOrDefault. A null result becomes 204 rather than 200 with an empty
    /// body.
    /// </summary>
    private static async Task<Results<NoContent, Ok<TSetting>>> OnGetCurrent(
        [FromServices] ISettingsProvider settingsProvider)
    {
        var value = await settingsProvider.GetOrDefault<TSetting>();

        if (value is null)
            return TypedResults.NoContent();

        return TypedResults.Ok(value);
    }

    private static async Task<Results<Ok<TSetting>, NoContent, BadRequest>> OnGetForTenantUser(
        TenantId tenantId,
        UserId userId,
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        // Both ids are checked before the manager is called, so an Empty id on either side answers
        // 400 and never reaches storage.
        if (userId == UserId.Empty || tenantId == TenantId.Empty)
            return TypedResults.BadRequest();

        var value = await manager.GetForTenantUser<TSetting>(tenantId, userId, cancellationToken);

        if (value is null)
            return TypedResults.NoContent();

        return TypedResults.Ok(value);
    }

    /// <summary>
    /// Writes through SetForTenantUser and answers 200 with no body; the same Empty-id check as the
    /// GET gives 400 first.
    /// </summary>
    private static async Task<Results<Ok, BadRequest>> OnPutForTenantUser(
        TenantId tenantId,
        UserId userId,
        TSetting value,
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        if (userId == UserId.Empty || tenantId == TenantId.Empty)
            return TypedResults.BadRequest();

        await manager.SetForTenantUser<TSetting>(tenantId, userId, value, cancellationToken);

        return TypedResults.Ok();
    }

    /// <summary>
    /// User-scope read: 400 on an empty user id, 204 when GetForUser returns null, otherwise 200
    /// with the value.
    /// </summary>
    private static async Task<Results<Ok<TSetting>, NoContent, BadRequest>> OnGetForUser(
        UserId userId,
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        if (userId == UserId.Empty)
            return TypedResults.BadRequest();

        var value = await manager.GetForUser<TSetting>(userId, cancellationToken);

        if (value is null)
            return TypedResults.NoContent();

        return TypedResults.Ok(value);
    }

    /// <summary>
    /// User-scope write: an empty user id gives 400 before SetForUser is called.
    /// </summary>
    private static async Task<Results<Ok, BadRequest>> OnPutForUser(
        UserId userId,
        TSetting value,
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        if (userId == UserId.Empty)
            return TypedResults.BadRequest();

        await manager.SetForUser<TSetting>(userId, value, cancellationToken);

        return TypedResults.Ok();
    }

    /// <summary>
    /// Tenant-scope read: 400 on an empty tenant id, 204 on a null value, otherwise 200.
    /// </summary>
    private static async Task<Results<Ok<TSetting>, NoContent, BadRequest>> OnGetForTenant(
        TenantId tenantId,
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        if (tenantId == TenantId.Empty)
            return TypedResults.BadRequest();

        var value = await manager.GetForTenant<TSetting>(tenantId, cancellationToken);

        if (value is null)
            return TypedResults.NoContent();

        return TypedResults.Ok(value);
    }

    /// <summary>
    /// Tenant-scope write: an empty tenant id gives 400 before SetForTenant is called.
    /// </summary>
    private static async Task<Results<Ok, BadRequest>> OnPutForTenant(
        TenantId tenantId,
        TSetting value,
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        if (tenantId == TenantId.Empty)
            return TypedResults.BadRequest();

        await manager.SetForTenant<TSetting>(tenantId, value, cancellationToken);

        return TypedResults.Ok();
    }

    /// <summary>
    /// Global scope has no id to validate, so only 200 or 204 can result.
    /// </summary>
    private static async Task<Results<Ok<TSetting>, NoContent>> OnGetGlobal(
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        var value = await manager.GetGlobal<TSetting>(cancellationToken);

        if (value is null)
            return TypedResults.NoContent();

        return TypedResults.Ok(value);
    }

    /// <summary>
    /// Always answers 200 once SetGlobal completes; the return type has no BadRequest case.
    /// </summary>
    private static async Task<Ok> OnPutGlobal(
        TSetting value,
        [FromServices] ISettingsManager manager,
        CancellationToken cancellationToken)
    {
        await manager.SetGlobal<TSetting>(value, cancellationToken);

        return TypedResults.Ok();
    }
}
