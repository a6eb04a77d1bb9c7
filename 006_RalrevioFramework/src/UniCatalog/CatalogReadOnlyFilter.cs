using Microsoft.AspNetCore.Http.HttpResults;

namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Endpoint filter which checks that specific operation is read only.
/// </summary>
internal class CatalogReadOnlyFilter : IEndpointFilter
{
    private readonly IUniCatalogList _catalogs;
    /// <summary>
    /// Create an instance of <see cref="CatalogReadOnlyFilter"/>.
    /// </summary>
    /// <param name="catalogs">List of defined catalogs.</param>
    public CatalogReadOnlyFilter(IUniCatalogList catalogs)
    {
        _catalogs = catalogs;
    }

    /// <inheritdoc/>
    public async ValueTask<object?> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
    {
        CurrentUniCatalogInfo currentCatalogInfo = context.HttpContext.Features.Get<CurrentUniCatalogInfo>()!;
        if (_catalogs.IsReadOnly(currentCatalogInfo.CatalogKey))
        {
            return Results.Problem($"Catalog with key '{currentCatalogInfo.CatalogKey}' is read only.", statusCode: StatusCodes.Status405MethodNotAllowed);
        }

        return await next(context);
    }
}
