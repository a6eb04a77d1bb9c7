/*
 * Rewrites the OData $filter query parameter before the endpoint runs. The rewrite replaces Code
 * and Value outside single-quoted literals, and the rebuilt query string replaces the request's
 * own, so later reads of the query see the rewritten filter. Other parameters are copied
 * unchanged.
 */
using Microsoft.AspNetCore.Http.Extensions;
using Microsoft.Extensions.Primitives;

namespace Ralrevio.Framework.UniCatalog
{
    internal class ODataEndpointFilter : IUniCatalogEndpointFilter
    {
        public async ValueTask<object?> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
        {
            HttpRequest request = context.HttpContext.Request;

            if (request.Query.TryGetValue("$filter", out StringValues filterValues))
            {
                var newFilterValues = filterValues.Select(ReplaceFilter);
                var newQueryParams = new QueryBuilder(request.Query.Where(a => a.Key != "$filter"))
                {
                    { "$filter", newFilterValues }
                };

                request.QueryString = newQueryParams.ToQueryString();
            }

            return await next(context);
        }

        private static string ReplaceFilter(string filter)
        {
            // Plain text replacement, case-insensitive: "code eq 'A'" becomes "CodeNormalized eq
            // 'A'". Text inside quoted literals is kept; it still hits other property names.
            if (filter == null)
            {
                // StringValues may contain null entries, so these become empty strings.
                return string.Empty;
            }

            // Even indexes of the split are outside quotes. With doubled quotes, "x eq 'O''Brien'"
            // splits into "x eq ", "O", "", "Brien", "", and its literal text stays at odd
            // indexes.
            string[] parts = filter.Split('\'');
            for (int i = 0; i < parts.Length; i += 2)
            {
                parts[i] = parts[i].Replace("Code", "CodeNormalized", StringComparison.OrdinalIgnoreCase)
                    .Replace("Value", "ValueNormalized", StringComparison.OrdinalIgnoreCase);
            }

            return string.Join("'", parts);
        }
    }
}
