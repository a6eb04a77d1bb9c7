/*
 * Maps a tenant- and catalog-scoped CRUD API under api/uni-catalog/{tenantId}/{catalogKey}. For
 * matching paths, middleware first stores the current tenant and catalog key as an HttpContext
 * feature. A route group then wraps every endpoint in catalog-allowed and data-initializer
 * filters, plus any IUniCatalogEndpointFilter services. Write endpoints add read-only and
 * validation filters. Each handler asks an injected Func<IRepository> for a repository at request
 * time, and maps the repository's null or false results to 404.
 */
using System.Text;
using Ralrevio.Framework.OData;
using Microsoft.AspNetCore.Http.HttpResults;
using Microsoft.AspNetCore.Mvc;

namespace Ralrevio.Framework.UniCatalog
{
    /// <summary>
    /// The set of extension methods for the <see cref="IEndpointRouteBuilder"/>.
    /// </summary>
    public static class EndpointRouteBuilderExtensions
    {
        /// <summary>
        /// Used both to name the get-by-id route and to build the Location URL in OnPost, so the
        /// created link always resolves to that route.
        /// </summary>
        private const string GetByIdEndpointName = "GetCatalogItem";

        internal const string UniCatalogRoutePrefix = "api/uni-catalog";
        /// <summary>
        /// The doubled braces are escapes in the interpolated string, so the template is
        /// api/uni-catalog/{tenantId}/{catalogKey}. For example, a request to
        /// api/uni-catalog/t1/colors binds tenantId "t1" and catalogKey "colors".
        /// </summary>
        internal const string UniCatalogRouteTemplate = $"{UniCatalogRoutePrefix}/{{tenantId}}/{{catalogKey}}";

        /// <summary>
        /// Maps the UniCatalog endpoints.
        /// </summary>
        /// <param name="app">The <see cref="WebApplication"/>.</param>
        /// <returns>
        /// The <see cref="IEndpointRouteBuilder"/>.
        /// </returns>
        public static IEndpointRouteBuilder MapUniCatalog(this WebApplication app)
        {
            IEndpointRouteBuilder endpoints = app;

            // AddUniCatalog registers these options. IUniCatalogList must also be registered
            // before this call, because both results are dereferenced immediately and a missing
            // service throws while mapping.
            UniCatalogOptions options = endpoints.ServiceProvider.GetService<IOptions<UniCatalogOptions>>()!.Value;
            IUniCatalogList catalogs = endpoints.ServiceProvider.GetService<IUniCatalogList>()!;

            // Sets current TenantInfo to HttpContext.
            app.UseWhen(
                c => c.Request.Path.StartsWithSegments("/" + UniCatalogRoutePrefix),
                builder => builder.Use(CurrentUniCatalogInfoMiddleware));

            // Group filters wrap the endpoint filters added below, so they run first, in the order
            // they are added. The catalog-allowed check therefore runs before data initialization.
            RouteGroupBuilder group = endpoints.MapGroup(UniCatalogRouteTemplate)
                .AddEndpointFilter<CatalogAllowedFilter>()
                .AddEndpointFilter<DataInitializerFilter>()
                .WithTags(options.OpenApiTag)
                .WithDescription(GetDescription(options, catalogs))
                .WithOpenApi();

            // Filter instances are resolved once from the root provider while mapping, and the
            // same instances then serve every request. They are added after the two built-in group
            // filters, so they run after them.
            AddCustomFilters(endpoints, group);

            // ODataEndpointFilter rewrites the $filter query string before OnGet runs.
            group.MapGet("/", OnGet)
                .AddEndpointFilter<ODataEndpointFilter>()
                .Produces<ODataSwaggerInfo<IUniCatalogItem>>()
                .WithName("GetCatalogItems")
                .WithSummary("Get catalog items. (OData)");

            group.MapGet("/{id}", OnGetById)
                .Produces<IUniCatalogItem>(StatusCodes.Status200OK)
                .Produces(StatusCodes.Status404NotFound)
                .WithName(GetByIdEndpointName)
                .WithSummary("Get catalog item by id.");

            group.MapPost("/", OnPost)
                .AddEndpointFilter<CatalogReadOnlyFilter>()
                .AddEndpointFilter<ValidationFilter>()
                .ProducesProblem(StatusCodes.Status405MethodNotAllowed)
                .ProducesProblem(StatusCodes.Status400BadRequest)
                .WithName("PostCatalogItem")
                .WithSummary("Create new catalog item.");

            group.MapPut("/{id}", OnPut)
                .AddEndpointFilter<CatalogReadOnlyFilter>()
                .AddEndpointFilter<ValidationFilter>()
                .Produces(StatusCodes.Status204NoContent)
                .ProducesProblem(StatusCodes.Status405MethodNotAllowed)
                .ProducesProblem(StatusCodes.Status400BadRequest)
                .WithName("PutCatalogItem")
                .WithSummary("Update catalog item.");

            group.MapDelete("/{id}", OnDelete)
                .AddEndpointFilter<CatalogReadOnlyFilter>()
                .Produces(StatusCodes.Status204NoContent)
                .Produces(StatusCodes.Status404NotFound)
                .ProducesProblem(StatusCodes.Status405MethodNotAllowed)
                .WithName("DeleteCatalogItem")
                .WithSummary("Delete catalog item.");

            return endpoints;
        }

        private static void AddCustomFilters(IEndpointRouteBuilder endpoints, RouteGroupBuilder group)
        {
            foreach (IUniCatalogEndpointFilter filter in endpoints.ServiceProvider.GetServices<IUniCatalogEndpointFilter>())
            {
                group.AddEndpointFilter(filter);
            }
        }

        private static async Task<ODataResult<IUniCatalogItem>> OnGet(
            TenantId tenantId,
            string catalogKey,
            [FromServices] Func<IRepository> repositoryFactory,
            CancellationToken cancellationToken)
        {
            // The queryable is passed to the OData result without being materialized.
            IQueryable<UniCatalogItem> items = await repositoryFactory.Invoke()
                .GetItemsAsync(tenantId, catalogKey, cancellationToken);

            return Results.Extensions.OData<IUniCatalogItem>(items);
        }

        private static async Task<Results<NotFound, Ok<IUniCatalogItem>>> OnGetById(
            TenantId tenantId,
            string catalogKey,
            Guid id,
            [FromServices] Func<IRepository> repositoryFactory,
            CancellationToken cancellationToken)
        {
            var result = await repositoryFactory.Invoke()
                .GetItemAsync(tenantId, catalogKey, id, cancellationToken);

            // The explicit cast to IUniCatalogItem matches the Ok<IUniCatalogItem> case of the
            // declared union return type.
            return result is null
                ? TypedResults.NotFound()
                : TypedResults.Ok((IUniCatalogItem)result);
        }

        private static async Task<Created<Guid>> OnPost(
            TenantId tenantId,
            string catalogKey,
            UniCatalogItemDto catalogItem,
            [FromServices] Func<IRepository> repositoryFactory,
            LinkGenerator linkGenerator,
            HttpContext httpContext,
            CancellationToken cancellationToken)
        {
            IRepository repository = repositoryFactory();
            // On create, the id comes from the request body. OnPut, by contrast, takes it from the
            // route.
            UniCatalogItem item = UniCatalogItem.Create(catalogItem, catalogItem.Id, tenantId, catalogKey);

            await repository.AddItemAsync(tenantId, catalogKey, item, cancellationToken);

            // Builds an absolute URI from the current request together with the tenantId,
            // catalogKey and id route values. The result becomes the Location header of the 201
            // response.
            string url = linkGenerator.GetUriByName(
                httpContext,
                GetByIdEndpointName,
                new { tenantId, catalogKey, id = item.Id })!;

            return TypedResults.Created(url, item.Id);
        }

        private static async Task<Results<NoContent, NotFound>> OnPut(
            TenantId tenantId,
            string catalogKey,
            Guid id,
            UniCatalogItemDto catalogItem,
            [FromServices] Func<IRepository> repositoryFactory,
            CancellationToken cancellationToken)
        {
            IRepository repository = repositoryFactory();
            // The route id overrides any id in the body, so the stored item always matches the URL
            // it was updated through.
            UniCatalogItem item = UniCatalogItem.Create(catalogItem, id, tenantId, catalogKey);

            bool updated = await repository.UpdateItemAsync(tenantId, catalogKey, id, item, cancellationToken);

            return updated ? TypedResults.NoContent() : TypedResults.NotFound();
        }

        private static async Task<Results<NoContent, NotFound>> OnDelete(
            TenantId tenantId,
            string catalogKey,
            Guid id,
            [FromServices] Func<IRepository> repositoryFactory,
            CancellationToken cancellationToken)
        {
            var deleted = await repositoryFactory.Invoke().DeleteItemAsync(tenantId, catalogKey, id, cancellationToken);

            return deleted ? TypedResults.NoContent() : TypedResults.NotFound();
        }

        /// <summary>
        /// Runs once while mapping, so catalogs added later do not appear in the description.
        /// Example: with keys colors and sizes and unknown catalogs disallowed, it returns
        /// "Available catalogs: ['colors', 'sizes']. Unknown catalogs are not allowed." With no
        /// keys, only the second sentence is returned.
        /// </summary>
        private static string GetDescription(
            UniCatalogOptions options,
            IUniCatalogList catalogs)
        {
            var builder = new StringBuilder();

            List<string> keys = catalogs.GetCatalogsKeys().ToList();
            if (keys.Count > 0)
            {
                builder.AppendFormat("Available catalogs: ['{0}']. ", string.Join("', '", keys));
            }

            if (options.AllowUnknownCatalogs)
            {
                builder.Append("Unknown catalogs are allowed.");
            }
            else
            {
                builder.Append("Unknown catalogs are not allowed.");
            }

            return builder.ToString();
        }

        private static async Task CurrentUniCatalogInfoMiddleware(HttpContext context, Func<Task> next)
        {
            // The catalog key comes from the route values, while the tenant comes from
            // ICurrentTenant rather than the route.
            context.TryGetRouteValue("catalogKey", out string? catalogKey);
            ICurrentTenant currentTenant = context.RequestServices.GetRequiredService<ICurrentTenant>();

            // Downstream components can read this through Features.Get<CurrentUniCatalogInfo>(),
            // and it is set before next so they see it.
            context.Features.Set(new CurrentUniCatalogInfo(currentTenant.TenantId, catalogKey!));

            await next();
        }
    }
}
