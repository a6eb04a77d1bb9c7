using System.Reflection;
using System.Text.Json;
using Ralrevio.Framework.Extensions;
using Microsoft.AspNetCore.Builder;
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Http.Metadata;
using Microsoft.Extensions.DependencyInjection;
using Microsoft.Extensions.Logging;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Helper to create <see cref="AddItemHttpResult{TValue}"/> object.
/// </summary>
public class AddItemHttpResult
{
    /// <summary>
    /// Return new <see cref="AddItemHttpResult{TValue}"/> object as result when the validation pass.
    /// </summary>
    /// <typeparam name="TValue">The type of the value returned by the ASP.NET API.</typeparam>
    /// <param name="location">The Location URI.</param>
    /// <param name="value">The value to format in the entity body.</param>
    /// <returns>The created <see cref="AddItemHttpResult{TValue}"/> that serializes the specified data object to JSON.</returns>
    public static AddItemHttpResult<AddItemResult<TValue>> Success<TValue>(string location, TValue value) =>
        new(location, new AddItemResult<TValue>(value));

    /// <summary>
    /// Return new <see cref="AddItemHttpResult{TValue}"/> object as result when the validation fail.
    /// </summary>
    /// <typeparam name="TValue">The type of the value returned by the ASP.NET API.</typeparam>
    /// <param name="location">The Location URI.</param>
    /// <param name="value">The value to format in the entity body.</param>
    /// <param name="validationResult">The result of validation of input data.</param>
    /// <returns>The created <see cref="AddItemHttpResult{TValue}"/> that serializes the specified data object to JSON.</returns>
    public static AddItemHttpResult<AddItemErrorResult<TValue>> Error<TValue>(string location, TValue value, AddItemValidationResult<TValue> validationResult) =>
       new(
           location,
           new AddItemErrorResult<TValue>(value, validationResult.ToDictionary()),
           validationResult.ErrorStatusCode);
}

/// <summary>
/// Creates an <see cref="IResult"/> object that serializes an object to JSON.
/// </summary>
/// <typeparam name="TValue">The type of the value returned by the ASP.NET API.</typeparam>
public sealed class AddItemHttpResult<TValue> : AddItemHttpResult, IResult, IEndpointMetadataProvider, IStatusCodeHttpResult, IValueHttpResult, IValueHttpResult<TValue>
{
    /// <summary>
    /// Initializes a new instance of the <see cref="AddItemHttpResult{TValue}"/> class with the values
    /// provided.
    /// </summary>
    /// <param name="location">The Location URI.</param>
    /// <param name="value">The value to format in the entity body.</param>
    /// <param name="statusCode">The value of the Status code.</param>
    public AddItemHttpResult(string location, TValue value, int statusCode = StatusCodes.Status201Created)
    {
        Value = value;
        Location = location;
        StatusCode = statusCode;
    }

    /// <summary>
    /// Gets the object result.
    /// </summary>
    public TValue Value { get; }

    /// <summary>
    /// Explicit implementations expose Value and StatusCode through the untyped result interfaces
    /// used by ASP.NET Core.
    /// </summary>
    object? IValueHttpResult.Value => Value;

    /// <summary>
    /// Status code of result.
    /// </summary>
    public int StatusCode { get; init; }

    int? IStatusCodeHttpResult.StatusCode => StatusCode;

    /// <summary>
    /// The Location URI.
    /// </summary>
    public string Location { get; }

    /// <inheritdoc />
    public Task ExecuteAsync(HttpContext httpContext)
    {
        ArgumentNullException.ThrowIfNull(httpContext);

        // A null or empty location leaves the Location header unset instead of writing an empty
        // header.
        if (!string.IsNullOrEmpty(Location))
        {
            httpContext.Response.Headers.Location = Location;
        }

        ILogger<AddItemHttpResult<TValue>> logger = httpContext.RequestServices
            .GetRequiredService<ILoggerFactory>()
            .CreateLogger<AddItemHttpResult<TValue>>();

        // Headers and status are set before the body is written, because they cannot change once
        // the response starts.
        logger.LogInformation("Setting HTTP status code {StatusCode}.", StatusCode);
        httpContext.Response.StatusCode = StatusCode;

        // A null value writes no body; the status code and Location header still go out.
        return WriteResultAsJsonAsync(httpContext, logger, Value);
    }

    static void IEndpointMetadataProvider.PopulateMetadata(MethodInfo method, EndpointBuilder builder)
    {
        ArgumentNullException.ThrowIfNull(method);
        ArgumentNullException.ThrowIfNull(builder);

        // Only 201 is advertised, although the error path can use another status code from the
        // validation result.
        builder.Metadata.Add(new ProducesResponseTypeMetadata<TValue>(StatusCodes.Status201Created));
    }

    private static Task WriteResultAsJsonAsync<T>(
    HttpContext httpContext,
    ILogger logger,
    T? value,
    string? contentType = null,
    JsonSerializerOptions? jsonSerializerOptions = null)
    {
        if (value is null)
        {
            return Task.CompletedTask;
        }

        var type = typeof(T);

        // Value types are serialized by their static type; reference types use the runtime type so
        // that properties of a derived class, such as Errors on AddItemErrorResult, are written
        // too.
        if (type.IsValueType)
        {
            logger.LogInformation("Writing value of type '{Type}' as Json.", type.Name);
            return httpContext.Response.WriteAsJsonAsync(value, jsonSerializerOptions, contentType);
        }
        else
        {
            var runtimeType = value.GetType();
            logger.LogInformation("Writing value of type '{Type}' as Json.", runtimeType.Name);
            return httpContext.Response.WriteAsJsonAsync(value, runtimeType, jsonSerializerOptions, contentType);
        }
    }

    private class ProducesResponseTypeMetadata<T> : IProducesResponseTypeMetadata
    {
        private static readonly string[] _contentTypes = ["application/json"];

        public ProducesResponseTypeMetadata(int statusCode) => StatusCode = statusCode;
        public Type Type => typeof(T);
        public int StatusCode { get; }
        public IEnumerable<string> ContentTypes => _contentTypes;
    }
}
