using Microsoft.AspNetCore.Http.HttpResults;
using Microsoft.Extensions.Options;

namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Endpoint filter which checks that specific catalog is allowed.
/// </summary>
internal class CatalogAllowedFilter : IEndpointFilter
{
    private readonly UniCatalogOptions _options;
    private readonly IUniCatalogList _catalogs;

    /// <summary>
    /// Create an instance of <see cref="CatalogAllowedFilter"/>.
    /// </summary>
    /// <param name="options"><see cref="UniCatalogOptions"/>></param>
    /// <param name="catalogs">List of defined catalogs.</param>
    public CatalogAllowedFilter(IOptions<UniCatalogOptions> options, IUniCatalogList catalogs)
    {
        _options = options.Value;
        _catalogs = catalogs;
    }

    /// <inheritdoc/>
    public async ValueTask<object?> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
    {
        CurrentUniCatalogInfo currentCatalogInfo = context.HttpContext.Features.Get<CurrentUniCatalogInfo>()!;
        if (!IsAllowed(currentCatalogInfo.CatalogKey))
        {
            return Results.Problem($"Catalog with key '{currentCatalogInfo.CatalogKey}' is not allowed.", statusCode: StatusCodes.Status400BadRequest);
        }

        return await next(context);
    }

    private bool IsAllowed(string catalogKey)
        => _options.AllowUnknownCatalogs || _catalogs.IsCatalogDefined(catalogKey);
}
