/*
 * Looks up the EDM model registered in ODataOptions route components under a given route prefix.
 */
using Microsoft.AspNetCore.OData;
using Microsoft.Extensions.Options;
using Microsoft.OData.Edm;

namespace Ralrevio.Framework.OData;

internal class ODataModelResolver
{
    private readonly IOptions<ODataOptions> _options;

    public ODataModelResolver(IOptions<ODataOptions> options)
    {
        _options = options;
    }

    public IEdmModel GetModel(string routePrefix)
    {
        if (_options.Value.RouteComponents.TryGetValue(routePrefix, out var modelRoute))
        {
            return modelRoute.Item1;
        }
        else
        {
            // Any prefix with no registered route component fails here instead of yielding a null
            // model, including an empty prefix when no empty key exists.
            throw new InvalidOperationException($"No OData route component found for route prefix '{routePrefix}'.");
        }
    }
}
