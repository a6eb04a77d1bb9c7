using System.Net.Http;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Extension methods for <see cref="IHttpClientFactory"/>.
    /// </summary>
    public static class IHttpClientFactoryExtensions
    {
        /// <summary>
        /// Creates an instance of <see cref="HttpClient"/>.
        /// </summary>
        /// <param name="httpClientFactory">A http client factory.</param>
        public static HttpClient CreateClient(this IHttpClientFactory httpClientFactory)
        {
            // This builds the same handler chain that IdentityClient.CreateHttpClient uses.
            return httpClientFactory.CreateHttpClient(httpClientFactory.CreateMessageHandler());
        }
    }
}
