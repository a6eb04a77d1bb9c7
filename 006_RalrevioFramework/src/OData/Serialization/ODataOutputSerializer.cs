using Microsoft.AspNetCore.Http;
using Microsoft.AspNetCore.Mvc.Formatters;
using Microsoft.AspNetCore.OData.Formatter;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

namespace Ralrevio.Framework.OData.Serialization;

/// <summary>
/// Serializer for OData output for minimal api.
/// </summary>
internal sealed class ODataOutputSerializer
{
    /// <summary>
    /// The formatters are built once. The shared singleton uses them for all requests.
    /// </summary>
    private readonly IList<ODataOutputFormatter> _outputFormatters;

    public ODataOutputSerializer()
    {
        _outputFormatters = ODataOutputFormatterFactory.Create();
        // Only the first formatter accepts verbose JSON, so an Accept value of exactly that type
        // selects it.
        _outputFormatters.First().SupportedMediaTypes.Add("application/json;odata=verbose");
    }

    /// <summary>
    /// Writes an object to the output stream.
    /// </summary>
    /// <param name="httpContext">The HTTP context.</param>
    /// <param name="output">The object to write.</param>
    public async Task WriteAsync(HttpContext httpContext, object output)
    {
        // Each Accept value is compared as a whole string. Lists and quality parameters inside one
        // value are not parsed, and empty values are dropped.
        var acceptHeader = httpContext.Request.Headers.Accept.Where(x => !string.IsNullOrEmpty(x));

        // The first formatter matching any requested type wins. Otherwise the first one supporting
        // application/json is used.
        var formatter = _outputFormatters.FirstOrDefault(o => acceptHeader.Any(x => o.SupportedMediaTypes.Contains(x)))
            ?? _outputFormatters.FirstOrDefault(o => o.SupportedMediaTypes.Contains("application/json"));

        if (formatter is null)
        {
            // Reached only when no formatter supports JSON. No body or content type is written.
            httpContext.Response.StatusCode = StatusCodes.Status415UnsupportedMediaType;
            return;
        }

        // create a new write context
        var writeContext = new OutputFormatterWriteContext(
            httpContext,
            (Stream stream, Encoding encoding) => new StreamWriter(stream, encoding),
            output.GetType(),
            output);

        // Set the content type to the preferred content type
        writeContext.ContentType = formatter.SupportedMediaTypes
            .FirstOrDefault(o => acceptHeader.Any(x => o == x))
            ?? "application/json";

        // Headers go first because they cannot change once the body has started.
        formatter.WriteResponseHeaders(writeContext);
        // The body is always UTF-8, whatever charset the request asked for.
        await formatter.WriteResponseBodyAsync(writeContext, Encoding.UTF8);
    }
}
