/*
 * After the endpoint handler runs, adds ETag and Cache-Control headers to GET responses with
 * status 200, but only for endpoints whose OutputCacheOptions metadata names a cache policy.
 */
using Microsoft.AspNetCore.Http;

namespace Ralrevio.Framework.OutputCaching;

/// <summary>
/// Output cache endpoint filter.
/// </summary>
public sealed class OutputCacheHeadersEndpointFilter : IEndpointFilter
{
    public async ValueTask<object?> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
    {
        // The handler runs first. The status code checked below is whatever the response holds
        // when the handler returns, before the returned result is executed.
        var result = await next(context);

        // Post processing
        if (context.HttpContext.Request.Method != HttpMethods.Get ||
            context.HttpContext.Response.StatusCode != StatusCodes.Status200OK)
        {
            return result;
        }

        var endpoint = context.HttpContext.GetEndpoint();

        if (endpoint is not null)
        {
            var outputCacheOptions = endpoint.Metadata.GetMetadata<OutputCacheOptions>();

            if (outputCacheOptions is not null &&
                outputCacheOptions.IsCacheEnabled)
            {
                // Each header comes from the options' delegate; with the default ETag delegate,
                // each response gets a new random GUID tag.
                context.HttpContext.Response.Headers.ETag = outputCacheOptions.ETag(context.HttpContext).ToString();
                context.HttpContext.Response.Headers.CacheControl = outputCacheOptions.CacheControl(context.HttpContext).ToString();
            }
        }

        return result;
    }
}
