/*
 * Binds a Minimal API parameter to the request body, read as T by ODataInputDeserializer.
 */
using Ralrevio.Framework.OData.Serialization;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.DependencyInjection;
using System.Diagnostics.CodeAnalysis;

namespace Ralrevio.Framework.OData;

internal class ODataRequestBody<T>
{
    public T? Entity { get; set; }

    /// <summary>
    /// Minimal API parameter binding finds this static method by its signature. The deserializer is
    /// resolved per request, so it must be registered or GetRequiredService throws.
    /// </summary>
    public static async ValueTask<ODataRequestBody<T>> BindAsync(HttpContext context)
    {
        var deserializer = context.RequestServices.GetRequiredService<ODataInputDeserializer>();
        return new()
        {
            Entity = await deserializer.ReadAsync<T>(context)
        };
    }
}
