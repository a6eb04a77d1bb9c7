using System;
using System.Net;
using System.Net.Http;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Default implementation of <see cref="IHttpClientFactory"/> interface.
    /// </summary>
    public class DefaultHttpClientFactory : IHttpClientFactory
    {
        /// <summary>
        /// Creates instance of <see cref="HttpClient"/>.
        /// </summary>
        /// <param name="handler">The handler.</param>
        /// <returns></returns>
        public virtual HttpClient CreateHttpClient(HttpMessageHandler handler)
        {
            // The handler is disposed together with the client.
            return new HttpClient(handler)
                         {
                             Timeout = TimeSpan.FromSeconds(Helpers.DefaultTimeoutInSeconds)
                         };
        }

        /// <summary>
        /// Creates new instance of <see cref="HttpClientHandler" />.
        /// </summary>
        /// <returns></returns>
        public virtual HttpMessageHandler CreateMessageHandler()
        {
            // Gzip and deflate response bodies are decompressed before the content is read as a
            // string and parsed as JSON.
            return new HttpClientHandler
            {
                AutomaticDecompression = DecompressionMethods.GZip | DecompressionMethods.Deflate
            };
        }
    }
}
