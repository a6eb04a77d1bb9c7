/*
 * Reads a minimal API request body with the OData input formatters. It builds a formatter context
 * for T, takes the first formatter that accepts it, and returns the model that formatter reads, or
 * default when no formatter accepts the request or reading fails.
 */
using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Formatters;
using Microsoft.AspNetCore.Mvc.ModelBinding;
using Microsoft.AspNetCore.OData.Formatter;
using Microsoft.Extensions.DependencyInjection;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

namespace Ralrevio.Framework.OData.Serialization;

/// <summary>
/// Deserializer of OData input for minimal api; the counterpart of <see cref="ODataOutputSerializer"/>.
/// </summary>
internal sealed class ODataInputDeserializer
{
    /// <summary>
    /// Created once per instance and reused for every read.
    /// </summary>
    private readonly IList<ODataInputFormatter> _inputFormatters = ODataInputFormatterFactory.Create();

    /// <summary>
    /// Reads the request body as <typeparamref name="T"/>.
    /// </summary>
    /// <param name="httpContext">The HTTP context.</param>
    public async Task<T?> ReadAsync<T>(HttpContext httpContext)
    {
        var metadataProvider = httpContext.RequestServices.GetRequiredService<IModelMetadataProvider>();
        var readContext = new InputFormatterContext(
            httpContext,
            typeof(T).Name,
            new ModelStateDictionary(),
            metadataProvider.GetMetadataForType(typeof(T)),
            (Stream stream, Encoding encoding) => new StreamReader(stream, encoding));

        // If no formatter matches, 415 is set on the response and the caller gets default.
        var formatter = _inputFormatters.FirstOrDefault(o => o.CanRead(readContext));
        if (formatter is null)
        {
            httpContext.Response.StatusCode = StatusCodes.Status415UnsupportedMediaType;
            return default;
        }

        var result = await formatter.ReadAsync(readContext);
        // A read error yields default. Its details stay in the local model state and are not
        // returned.
        return result.HasError ? default : (T?)result.Model;
    }
}
