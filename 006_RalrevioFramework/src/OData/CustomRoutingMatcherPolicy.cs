using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Routing;
using Microsoft.AspNetCore.Routing.Matching;

namespace Ralrevio.Framework.OData;

/// <summary>
/// This policy is applied after all other policies sets the OData route values for those endpoints that are matched and don't have route values.
/// </summary>
/// <remarks>
/// RouteValues may be null for non-OData endpoints. In those cases we set the RouteValues to an empty dictionary.
/// </remarks>
internal class CustomRoutingMatcherPolicy : MatcherPolicy, IEndpointSelectorPolicy
{
    /// <summary>
    /// Order 800 places this after selector policies with a lower order.
    /// </summary>
    public override int Order => 800;

    public bool AppliesToEndpoints(IReadOnlyList<Endpoint> endpoints)
    {
        return true;
    }

    public Task ApplyAsync(HttpContext httpContext, CandidateSet candidates)
    {
        for (var i = 0; i < candidates.Count; i++)
        {
            var state = candidates[i];
            if (state.Values == null)
            {
                // Endpoints matched without route values get an empty dictionary, so later code
                // reading route values never sees null.
                candidates.ReplaceEndpoint(i, state.Endpoint, new RouteValueDictionary());
            }
        }

        return Task.CompletedTask;
    }
}
