/*
 * Adapts an OData query to a Minimal API result. While endpoints are built, the static
 * PopulateMetadata resolves the route prefix, EDM model and path template and stores them as
 * ODataRoutingMetadata. At request time, ExecuteAsync reads that metadata back, applies the
 * request's query options to the queryable, narrows key lookups to one entity and passes the value
 * to the registered ODataOutputSerializer.
 */
using Ralrevio.Framework.OData.Serialization;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Http.Metadata;
using Microsoft.AspNetCore.OData;
using Microsoft.AspNetCore.OData.Abstracts;
using Microsoft.AspNetCore.OData.Extensions;
using Microsoft.AspNetCore.OData.Formatter.Serialization;
using Microsoft.AspNetCore.OData.Query;
using Microsoft.AspNetCore.OData.Query.Validator;
using Microsoft.AspNetCore.OData.Routing;
using Microsoft.AspNetCore.Routing;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Options;
using Microsoft.OData.Edm;
using Microsoft.OData.Json;
using Microsoft.OData.UriParser;
using System.Net;
using System.Reflection;

namespace Ralrevio.Framework.OData;

/// <summary>
/// Wap OData results to Minimal API result.
/// </summary>
/// <typeparam name="T">Type of entity.</typeparam>
public class ODataResult<T> : IResult,
    IEndpointMetadataProvider,
    IEndpointParameterMetadataProvider
{
    /// <summary>
    /// Written to the response only when it differs from OK; see ExecuteAsync.
    /// </summary>
    private readonly HttpStatusCode _statusCode;

    /// <summary>
    /// OData endpoint response.
    /// </summary>
    /// <param name="result">OData result.</param>
    /// <param name="statusCode">Http Status Code.</param>
    public ODataResult(IQueryable<T> result, HttpStatusCode statusCode = HttpStatusCode.OK)
    {
        _statusCode = statusCode;
        Result = result;
    }

    /// <summary>
    /// Query result.
    /// </summary>
    public IQueryable<T> Result { get; set; }

    /// <summary>
    /// Execute endpoint response.
    /// </summary>
    /// <param name="httpContext">Http context.</param>
    public async Task ExecuteAsync(HttpContext httpContext)
    {
        // PopulateMetadata adds this metadata when the endpoint is built; an endpoint without it
        // stops here with an exception.
        var odataMetadata = httpContext.GetEndpoint()?.Metadata.FirstOrDefault(o => o is ODataRoutingMetadata) as ODataRoutingMetadata;
        if (odataMetadata is null)
        {
            throw new InvalidOperationException("ODataQuery endpoint metadata not found maybe this is not a valid endpoint.");
        }

        var serializer = httpContext.RequestServices.GetRequiredService<ODataOutputSerializer>();

        var value = Result as object;

        if (Result is IQueryable queryableResult)
        {
            var odataFeature = httpContext.ODataFeature();
            var queryContext = new ODataQueryContext(
                odataMetadata.Model,
                queryableResult.ElementType,
                odataFeature.Path);

            // Parses $filter, $orderby, $top and the other system query options from the query
            // string. Validation runs only if the endpoint carries ODataValidationSettings
            // metadata.
            var queryOptions = new ODataQueryOptions(queryContext, httpContext.Request);
            if (httpContext.GetEndpoint()?.Metadata.FirstOrDefault(o => o is ODataValidationSettings) is ODataValidationSettings validationSettings)
            {
                queryOptions.Validate(validationSettings);
            }

            // Endpoint-level ODataQuerySettings, when present, control how the options are
            // applied; otherwise library defaults are used.
            value = httpContext.GetEndpoint()?.Metadata.FirstOrDefault(o => o is Microsoft.AspNetCore.OData.Query.ODataQuerySettings)
                is Microsoft.AspNetCore.OData.Query.ODataQuerySettings querySettings
                ? queryOptions.ApplyTo(Result, querySettings)
                : queryOptions.ApplyTo(Result);
            // A key request such as Orders(5) must answer with one entity, so only the first row
            // of the query is taken. An empty query leaves null, and the response becomes 404.
            if (odataFeature.Path.LastSegment is KeySegment)
            {
                var enumerator = ((IQueryable)value).GetEnumerator();
                try
                {
                    value = enumerator.MoveNext() ? enumerator.Current : null;
                }
                finally
                {
                    (enumerator as IDisposable)?.Dispose();
                }
            }

            if (value is null)
            {
                httpContext.Response.StatusCode = StatusCodes.Status404NotFound;
                return;
            }
        }

        // For OK, the response's existing status code is left unchanged.
        if (_statusCode != HttpStatusCode.OK)
        {
            httpContext.Response.StatusCode = (int)_statusCode;
        }

        await serializer.WriteAsync(httpContext, value!);
    }

    /// <summary>
    /// Add endpoint api description.
    /// </summary>
    /// <param name="method">Method info.</param>
    /// <param name="builder">Endpoint builder.</param>
    public static void PopulateMetadata(MethodInfo method, EndpointBuilder builder)
    {
        // The cast throws if the endpoint is not route-based.
        var endpoint = (RouteEndpointBuilder)builder;

        var modelResolver = builder.ApplicationServices.GetRequiredService<ODataModelResolver>();
        var pathParser = builder.ApplicationServices.GetRequiredService<ODataPathTemplateParser>();
        var options = builder.ApplicationServices.GetRequiredService<IOptions<ODataOptions>>();

        var odataMetadata = builder.Metadata.OfType<ODataEndpointMetadata>().FirstOrDefault();
        // Example: the pattern "/odata/Orders" gives "odata/Orders". If "odata" is a registered
        // route component key, it becomes the default prefix: the first key in enumeration order
        // that the path starts with, or empty if none matches.
        var routePath = endpoint.RoutePattern.RawText?.TrimStart('/');

        var defaultRoutePrefix = string.Empty;

        if (routePath is not null)
        {
            defaultRoutePrefix = options.Value.RouteComponents.Keys.FirstOrDefault(routePath.StartsWith) ?? string.Empty;
        }

        // Explicit ODataEndpointMetadata wins over the derived prefix when choosing the model.
        // GetModel throws for an unregistered prefix, so a bad route fails while endpoints are
        // built. EntityName, or else the prefix, is what the template parser parses.
        var model = modelResolver.GetModel(odataMetadata?.ODataPath ?? defaultRoutePrefix);
        var path = pathParser.Parse(model, odataMetadata?.EntityName ?? defaultRoutePrefix, routePath!);
        builder.Metadata.Add(new ODataRoutingMetadata(odataMetadata?.ODataPath ?? defaultRoutePrefix, model, path));
    }

    /// <summary>
    /// Dont exclude any parameter.
    /// </summary>
    /// <param name="parameter">Parameter info.</param>
    /// <param name="builder">Endpoint builder.</param>
    public static void PopulateMetadata(ParameterInfo parameter, EndpointBuilder builder)
    {
        // Nothing to do here
    }
}

/// <summary>
/// Extension on Results.Extensions, so a handler can return Results.Extensions.OData(query) with
/// the default OK status.
/// </summary>
public static class ODataResults
{
    /// <summary>
    /// Add odata result type to endpoint.
    /// </summary>
    /// <typeparam name="T">Entity type.</typeparam>
    /// <param name="_">Access to static result.</param>
    /// <param name="result">Query result.</param>
    /// <returns>Endpoint compatible type.</returns>
    public static ODataResult<T> OData<T>(this IResultExtensions _, IQueryable<T> result)
        => new(result);
}
