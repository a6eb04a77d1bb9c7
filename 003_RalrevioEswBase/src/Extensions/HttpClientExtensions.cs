using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Primitives;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;

namespace Ralrevio.Esw.Base.Extensions
{
    /// <summary>
    /// Extension methods for <see cref="HttpClient"/>.
    /// </summary>
    public static class HttpClientExtensions
    {
        /// <summary>
        /// Adds specified header keys and its's values to header from <see cref="IHttpContextAccessor"/>.
        /// </summary>
        /// <param name="client"><see cref="HttpClient"/>.</param>
        /// <param name="headers">Headers.</param>
        /// <param name="httpContextAccessor"><see cref="IHttpContextAccessor"/>.</param>
        public static void AddCustomHeadersFromContext(this HttpClient client, string[] headers, IHttpContextAccessor httpContextAccessor)
        {
            // Copies only the listed headers that exist on the current request. HttpContext must
            // be non-null here.
            foreach (var header in headers)
            {
                if (httpContextAccessor.HttpContext.Request.Headers.TryGetValue(header, out StringValues headerValue))
                {
                    // Headers are added to DefaultRequestHeaders, so they stay on the client for
                    // all later requests.
                    client.DefaultRequestHeaders.Add(header, (IEnumerable<string>)headerValue);
                }
            }
        }

        /// <summary>
        /// Adds all headers and it's values from dictionary.
        /// </summary>
        /// <param name="client"><see cref="HttpClient"/>.</param>
        /// <param name="headers">Headers dictionary.</param>
        public static void AddCustomHeadersFromDictionary(this HttpClient client, IHeaderDictionary headers)
        {
            // Copies every header in the dictionary to the client's default headers.
            foreach (var key in headers.Keys)
            {
                if (headers.TryGetValue(key, out StringValues headerValue))
                {
                    client.DefaultRequestHeaders.Add(key, (IEnumerable<string>)headerValue);
                }
            }
        }
    }
}
