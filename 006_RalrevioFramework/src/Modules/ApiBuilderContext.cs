using System.Collections.Concurrent;
using System.Diagnostics.CodeAnalysis;
using Ralrevio.Framework.Multitenant;
using Ralrevio.Framework.OData;
using Ralrevio.Framework.OutputCaching;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Http.HttpResults;
using Microsoft.AspNetCore.Mvc;
using Microsoft.AspNetCore.Routing;
using Microsoft.Extensions.Options;
using Microsoft.OpenApi;
using OneOf;
using Microsoft.AspNetCore.JsonPatch.SystemTextJson;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Context for Api builder.
/// </summary>
/// <typeparam name="TEntity">Entity.</typeparam>
/// <typeparam name="TEntityDto">Entity Dto.</typeparam>
/// <typeparam name="TCreateInputDto">Create input dto.</typeparam>
/// <typeparam name="TUpdateInputDto">Update input dto.</typeparam>
/// <typeparam name="TKey">Key type.</typeparam>

public sealed class ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
{
    private readonly ApiBuilderOptions _apiBuilderOptions;
    private IEndpointRouteBuilder _endpoints = default!;
    private (string Pattern, Action<RouteHandlerBuilder> Builder)? _get;
    private (string Pattern, Action<RouteHandlerBuilder> Builder)? _getById;
    private (string Pattern, Action<RouteHandlerBuilder> Builder)? _post;
    private (string Pattern, Action<RouteHandlerBuilder> Builder)? _put;
    private (string Pattern, Action<RouteHandlerBuilder> Builder)? _patch;
    private (string Pattern, Action<RouteHandlerBuilder> Builder)? _delete;
    private (string BasePath, Action<RouteGroupBuilder> Builder) _group;
    private Action<RouteGroupBuilder> _customEndpoints = default!;
    private readonly Dictionary<string, Action<RouteGroupBuilder>> _customEndpointGroups = new(StringComparer.OrdinalIgnoreCase);

    /// <summary>
    /// Shared by GetById naming and link generation for created items; for a SingularizedName of
    /// "User" it yields "GetUserById".
    /// </summary>
    private const string GetByIdEndpointNameTemplate = "Get{0}ById";

    /// <summary>
    /// Constructor. Create new instance.
    /// </summary>
    /// <param name="moduleOptions">Module options.</param>
    /// <param name="apiBuilderOptions">Api builder options.</param>
    public ApiBuilderContext(ModuleOptions moduleOptions, ApiBuilderOptions apiBuilderOptions)
    {
        Options = moduleOptions;
        // Sets a default group from the module base path, so BuildApi has a group even when
        // WithGroup is never called; a later WithGroup replaces it.
        this.WithBasePath(Options.BasePath);
        // Assigned after WithBasePath, so any code reached from that call must not rely on
        // _apiBuilderOptions yet.
        _apiBuilderOptions = apiBuilderOptions;
    }

    internal void SetEndpoints(IEndpointRouteBuilder endpoints)
    {
        _endpoints = endpoints;
    }

    /// <summary>
    /// Module options.
    /// </summary>
    public ModuleOptions Options { get; }

    /// <summary>
    /// Set base path for module and path for group build.
    /// </summary>
    /// <param name="basePath">Base path for module, define builder.</param>
    /// <param name="builder">Define base setting for module (version, openApi).</param>
    /// <returns>Return same instance for fluent API.</returns>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithGroup(
        [StringSyntax("Route")] string basePath,
        Action<RouteGroupBuilder> builder)
    {
        Check.NotNull(basePath);
        Check.NotNull(builder);

        // Every endpoint in the group gets the module options and output cache options as
        // metadata, so filters and OData handling can read them from the endpoint.
        Action<RouteGroupBuilder> defaultBuild = c =>
        {
            c.WithTags(Options.OpenApiTags!)
             .WithOpenApi()
             .WithMetadata(new ODataEndpointMetadata(Constants.ODataPath, typeof(TEntityDto).GetEntityName()))
             .WithMetadata(Options)
             .WithMetadata(Options.OutputCache);

            // Add cache if required.
            if (Options.OutputCache.IsCacheEnabled)
            {
                c.AddEndpointFilter<OutputCacheHeadersEndpointFilter>();
                c.AddEndpointFilter(InvalidateCacheEndpointFilter.Create([Options.OutputCache.CachePolicyName]));
            }
        };

        // Delegates are combined so the default group setup runs first and the caller's builder
        // runs after it, letting the caller override tags or metadata set here.
        _group = (basePath, defaultBuild + builder);
        return this;
    }

    /// <summary>
    /// Configure endpoint for Get method sets endpoint <c>pattern</c> and also set swagger description.
    /// </summary>
    /// <param name="pattern">Url pattern.</param>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    /// <example>
    /// /Users
    /// </example>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithGet(
        [StringSyntax("Route")] string pattern,
        Action<RouteHandlerBuilder> builder)
    {
        Check.NotNull(pattern);
        Check.NotNull(builder);

        Action<RouteHandlerBuilder> defaultBuild = c =>
        {
            c.WithName($"Get{Options.Name}")
             .Produces<ODataSwaggerInfo<TEntityDto>>()
             .WithSummary($"Get {Options.Name}.")
             .WithDescription($"OData endpoint for access to {Options.Name}.");

            // Add cache if required.
            if (Options.OutputCache.IsCacheEnabled)
            {
                // Only read endpoints receive the cache policy; write endpoints rely on the group
                // invalidation filter instead.
                c.WithCache(Options.OutputCache.CachePolicyName);
            }

            // Filters registered for the method are added after the default metadata and before
            // the caller's builder runs.
            AddEndpointFilters(c, EndpointMethods.Get);
        };

        // The default setup runs before the caller's builder; calling WithGet again replaces the
        // previous pattern and builder rather than adding a second endpoint.
        _get = (pattern, defaultBuild + builder);
        return this;
    }

    /// <summary>
    /// Configure endpoint for GetById method sets endpoint <c>pattern</c> and also set swagger description.
    /// </summary>
    /// <param name="pattern">Url pattern.</param>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    /// <example>
    /// /Users/{id:guid}
    /// </example>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithGetById(
        [StringSyntax("Route")] string pattern,
        Action<RouteHandlerBuilder> builder)
    {
        Check.NotNull(pattern);
        Check.NotNull(builder);

        Action<RouteHandlerBuilder> defaultBuild = c =>
        {
            // The name must stay in sync with the one used in OnPostAsync to build the link of a
            // created item; both use the same template and SingularizedName.
            c.WithName(string.Format(GetByIdEndpointNameTemplate, Options.SingularizedName))
             .WithSummary($"Get {Options.SingularizedName} by id.")
             .WithDescription($"Endpoint for access to {Options.SingularizedName}.");

            // Add cache if required.
            if (Options.OutputCache.IsCacheEnabled)
            {
                c.WithCache(Options.OutputCache.CachePolicyName);
            }

            AddEndpointFilters(c, EndpointMethods.GetById);
        };

        _getById = (pattern, defaultBuild + builder);
        return this;
    }

    /// <summary>
    /// Configure endpoint for Post method sets endpoint <c>pattern</c> and also set swagger description.
    /// </summary>
    /// <param name="pattern">Url pattern.</param>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    /// <example>
    /// /Users
    /// </example>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithPost(
        [StringSyntax("Route")] string pattern,
        Action<RouteHandlerBuilder> builder)
    {
        Check.NotNull(pattern);
        Check.NotNull(builder);

        Action<RouteHandlerBuilder> defaultBuild = c =>
        {
            c.WithName($"Post{Options.SingularizedName}")
             .WithSummary($"Create new {Options.SingularizedName}.")
             .WithDescription($"Endpoint for create new {Options.SingularizedName}.");
            AddEndpointFilters(c, EndpointMethods.Post);
        };

        _post = (pattern, defaultBuild + builder);
        return this;
    }

    /// <summary>
    /// Configure endpoint for Put method sets endpoint <c>pattern</c> and also set swagger description.
    /// </summary>
    /// <param name="pattern">Url pattern.</param>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    /// <example>
    /// /Users
    /// </example>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithPut(
        [StringSyntax("Route")] string pattern,
        Action<RouteHandlerBuilder> builder)
    {
        Check.NotNull(pattern);
        Check.NotNull(builder);

        Action<RouteHandlerBuilder> defaultBuild = c =>
        {
            c.WithName($"Put{Options.SingularizedName}")
             .WithSummary($"Update {Options.SingularizedName}.")
             .WithDescription($"Endpoint for update {Options.SingularizedName}.");
            AddEndpointFilters(c, EndpointMethods.Put);
        };

        _put = (pattern, defaultBuild + builder);
        return this;
    }

    /// <summary>
    /// Configure endpoint for Patch method sets endpoint <c>pattern</c> and also set swagger description.
    /// </summary>
    /// <param name="pattern">Url pattern.</param>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    /// <example>
    /// /Users
    /// </example>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithPatch(
        [StringSyntax("Route")] string pattern,
        Action<RouteHandlerBuilder> builder)
    {
        Check.NotNull(pattern);
        Check.NotNull(builder);

        Action<RouteHandlerBuilder> defaultBuild = c =>
        {
            c.WithName($"Patch{Options.SingularizedName}")
             .WithSummary($"Update {Options.SingularizedName}.")
             .WithDescription($"Endpoint for update {Options.Name}.");
            AddEndpointFilters(c, EndpointMethods.Patch);
        };

        _patch = (pattern, defaultBuild + builder);
        return this;
    }

    /// <summary>
    /// Configure endpoint for Delete method sets endpoint <c>pattern</c> and also set swagger description.
    /// </summary>
    /// <param name="pattern">Url pattern.</param>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    /// <example>
    /// /Users
    /// </example>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithDelete(
        [StringSyntax("Route")] string pattern,
        Action<RouteHandlerBuilder> builder)
    {
        Check.NotNull(pattern);
        Check.NotNull(builder);

        Action<RouteHandlerBuilder> defaultBuild = c =>
        {
            c.WithName($"Delete{Options.SingularizedName}")
             .WithSummary($"Delete {Options.SingularizedName}.")
             .WithDescription($"Endpoint for delete {Options.SingularizedName}.");
            AddEndpointFilters(c, EndpointMethods.Delete);
        };

        _delete = (pattern, defaultBuild + builder);
        return this;
    }

    /// <summary>
    /// Configure custom endpoints. These endpoints are added to the module group after CRUD endpoints.
    /// </summary>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithEndpoints(Action<RouteGroupBuilder> builder)
    {
        _customEndpoints = Check.NotNull(builder);
        return this;
    }

    /// <summary>
    /// Endpoints from custom configuration appear at the end, after CRUD endpoints. Only for custom endpoints.
    /// </summary>
    /// <param name="prefix">Prefix for group endpoints.</param>
    /// <param name="builder">The builder function.</param>
    /// <returns>Api context.</returns>
    /// <exception cref="InvalidOperationException">Endpoint group with prefix already exists..</exception>
    public ApiBuilderContext<TEntity, TEntityDto, TCreateInputDto, TUpdateInputDto, TKey> WithNewEndpointGroup(
        string prefix,
        Action<RouteGroupBuilder> builder)
    {
        Check.NotNull(builder);

        // Prefixes are compared ignoring case, so "Users" and "users" count as the same group.
        if (_customEndpointGroups.ContainsKey(prefix))
        {
            throw new InvalidOperationException($"Endpoint group with prefix '{prefix}' already exists.");
        }

        _customEndpointGroups.Add(prefix, builder);
        return this;
    }

    internal void BuildApi()
    {
        // SetEndpoints must be called before BuildApi, otherwise _endpoints is null here.
        RouteGroupBuilder group = _endpoints.MapGroup(_group.BasePath);
        _group.Builder(group);

        // CRUD endpoints are mapped in a fixed order, then custom endpoints, so custom routes come
        // after the standard ones in the group.
        TryAddGet(group);
        TryAddGetById(group);
        TryAddPost(group);
        TryAddPut(group);
        TryAddPatch(group);
        TryAddDelete(group);
        // Null when WithEndpoints was never called, hence the conditional invoke.
        _customEndpoints?.Invoke(group);

        // Each custom group is mapped from the root route builder, not under the module base path,
        // and does not get the module's tags, OData metadata or cache filters.
        _customEndpointGroups.ForEach(item =>
        {
            var group = _endpoints.MapGroup(item.Key);
            item.Value(group);
        });
    }

    #region Private

    private void TryAddGetById(RouteGroupBuilder group)
    {
        if (_getById.HasValue)
        {
            _getById.Value.Builder(group.MapGet(_getById.Value.Pattern, OnGetByIdAsync));
        }
    }

    private void TryAddGet(RouteGroupBuilder group)
    {
        if (_get.HasValue)
        {
            _get.Value.Builder(group.MapGet(_get.Value.Pattern, OnGetAsync));
        }
    }

    private void TryAddPost(RouteGroupBuilder group)
    {
        if (_post.HasValue)
        {
            _post.Value.Builder(group.MapPost(_post.Value.Pattern, OnPostAsync));
        }
    }

    private void TryAddPut(RouteGroupBuilder group)
    {
        if (_put.HasValue)
        {
            _put.Value.Builder(group.MapPut(_put.Value.Pattern, OnPutAsync));
        }
    }

    private void TryAddPatch(RouteGroupBuilder group)
    {
        if (_patch.HasValue)
        {
            _patch.Value.Builder(group.MapPatch(_patch.Value.Pattern, OnPatchAsync));
        }
    }

    private void TryAddDelete(RouteGroupBuilder group)
    {
        if (_delete.HasValue)
        {
            _delete.Value.Builder(group.MapDelete(_delete.Value.Pattern, OnDeleteAsync));
        }
    }

    private static async Task<ODataResult<TEntityDto>> OnGetAsync(
        TenantId tenantId,
        [FromServices] IReadOnlyService<TEntity, TEntityDto, TKey> service,
        CancellationToken cancellationToken)
    {
        IQueryable<TEntityDto> result = await service.GetItemsAsync(tenantId, cancellationToken);
        // The queryable is handed to the OData result, so query options from the request are
        // applied to it rather than materialised here.
        return Microsoft.AspNetCore.Http.Results.Extensions.OData(result);
    }

    private static async Task<Results<NotFound, Ok<TEntityDto>>> OnGetByIdAsync(
        TenantId tenantId,
        TKey id,
        [FromServices] IReadOnlyService<TEntity, TEntityDto, TKey> service,
        CancellationToken cancellationToken)
    {
        TEntityDto? result = await service.GetItemAsync(tenantId, id, cancellationToken);
        // A null item from the service maps to 404.
        return result is null ? TypedResults.NotFound() : TypedResults.Ok(result);
    }

    private async Task<Results<AddItemHttpResult<AddItemResult<TKey>>, AddItemHttpResult<AddItemErrorResult<TKey>>>> OnPostAsync(
        TenantId tenantId,
        TCreateInputDto input,
        [FromServices] IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey> service,
        LinkGenerator linkGenerator,
        HttpContext httpContext,
        CancellationToken cancellationToken)
    {
        OneOf<OneOf.Types.Success<TKey>, OneOf.Types.Error<AddItemValidationResult<TKey>>> serviceResult
            = await service.AddItemAsync(tenantId, input, cancellationToken);

        // Stays default when the result is neither success nor error, which then skips link
        // generation below.
        TKey key = default!;

        if (serviceResult.IsT0)
        {
            key = serviceResult.AsT0.Value;
        }
        else if (serviceResult.IsT1)
        {
            // A validation error can still carry an id, and that id is used for the link as on
            // success.
            key = serviceResult.AsT1.Value.Id;
        }

        string? newRoute = null;

        if (!EqualityComparer<TKey>.Default.Equals(key, default!))
        {
            // Anonymous object property names must match the route parameter names of the GetById
            // pattern; values not matched by the pattern are appended as query string values.
            object endpointParameters = new
            {
                TenantId = tenantId,
                Id = key
            };

            // The link targets the GetById endpoint by name, so it only resolves when WithGetById
            // was configured with the same SingularizedName; otherwise GetUriByName returns null
            // and the result carries no address.
            newRoute = linkGenerator.GetUriByName(
                httpContext,
                string.Format(GetByIdEndpointNameTemplate, Options.SingularizedName),
                endpointParameters);
        }

        return serviceResult.ToHttpResult(newRoute, key);
    }

    private static async Task<Results<NoContent, NotFound, JsonHttpResult<HttpValidationProblemDetails>>> OnPutAsync(
        TenantId tenantId,
        TKey id,
        TUpdateInputDto input,
        [FromServices] IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey> service,
        CancellationToken cancellationToken)
    {
        var serviceResult = await service.UpdateItemAsync(tenantId, id, input, cancellationToken);
        return serviceResult.ToHttpResult();
    }

    private static async Task<Results<NoContent, NotFound, JsonHttpResult<HttpValidationProblemDetails>>> OnPatchAsync(
        TenantId tenantId,
        TKey id,
        JsonPatchDocument<TEntity> jsonPatch,
        [FromServices] IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey> service,
        CancellationToken cancellationToken)
    {
        // The patch document is typed on the entity, not the update DTO, so patch paths address
        // entity properties.
        var serviceResult = await service.PatchItemAsync(tenantId, id, jsonPatch, cancellationToken);
        return serviceResult.ToHttpResult();
    }

    private static async Task<Results<NoContent, NotFound>> OnDeleteAsync(
        TenantId tenantId,
        TKey id,
        [FromServices] IWriteOnlyService<TEntity, TCreateInputDto, TUpdateInputDto, TKey> service,
        CancellationToken cancellationToken)
    {
        var result = await service.DeleteItemAsync(tenantId, id, cancellationToken);

        // Success maps to 204 and a missing item to 404; there is no validation branch for delete.
        return result.Match<Results<NoContent, NotFound>>(
            success => TypedResults.NoContent(),
            notFound => TypedResults.NotFound());
    }

    /// <summary>
    /// Adds endpoint filters associated with a specific HTTP method to the specified <see cref="RouteHandlerBuilder"/>.
    /// </summary>
    /// <param name="builder">The <see cref="RouteHandlerBuilder"/> to configure.</param>
    /// <param name="method">The <see cref="EndpointMethods"/> determining which filters to apply.</param>
    /// <remarks>
    /// This method ensures that all registered <see cref="IEndpointFilter"/> instances for the specified
    /// <paramref name="method"/> are attached to the endpoint's processing pipeline.
    /// </remarks>
    public void AddEndpointFilters(RouteHandlerBuilder builder, EndpointMethods method)
    {
        // Filters are added in the order the options return them for the method; with none
        // registered, nothing is added.
        foreach (IEndpointFilter endpointFilter in _apiBuilderOptions[method])
        {
            builder.AddEndpointFilter(endpointFilter);
        }
    }
    #endregion Private
}
