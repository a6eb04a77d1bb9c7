using System.Net.Http;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Factory for <see cref="HttpClient"/> instances and their message handlers.
    /// </summary>
    public interface IHttpClientFactory
    {
        /// <summary>
        /// Creates an instance of <see cref="HttpClient"/> over the handler.
        /// </summary>
        /// <param name="handler">The handler.</param>
        HttpClient CreateHttpClient(HttpMessageHandler handler);

        /// <summary>
        /// Creates a new message handler for <see cref="CreateHttpClient(HttpMessageHandler)"/>.
        /// </summary>
        HttpMessageHandler CreateMessageHandler();
    }
}
