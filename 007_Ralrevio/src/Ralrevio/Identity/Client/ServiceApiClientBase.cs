using IdentityModel.Client;
using Ralrevio.Identity.Client.Internal;
using Ralrevio.Utils;
using System;
using System.Net;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Base of clients that call a service API with tokens from the identity server.
    /// </summary>
    public abstract class ServiceApiClientBase
    {
        private readonly IHttpClientFactory _httpClientFactory;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="settings">Client settings.</param>
        protected ServiceApiClientBase(ApiClientSettings settings)
        {
            Check.NotNull(settings, nameof(settings));
            ClientId = Check.NotNullOrWhiteSpace(settings.ClientId, nameof(settings.ClientId));
            ClientSecret = settings.ClientSecret;
            Scope = settings.Scope;
            OfflineToken = settings.OfflineToken;
            TimeoutForClientApi = settings.TimeoutForClientApi;
            if (!string.IsNullOrWhiteSpace(settings.ApiBaseUri))
            {
                ApiBaseUri = new Uri(settings.ApiBaseUri);
            }

            IWebProxy webProxy = null;
            if (!string.IsNullOrWhiteSpace(settings.Proxy))
            {
                webProxy = new WebProxy(settings.Proxy) { Credentials = settings.ProxyCredential };
            }
            _httpClientFactory = new ResilientHttpClientFactory(
                settings.ResiliencyPolicy ?? ResiliencyPolicies.Default,
                ResilientHttpClientFactory.DefaultContinueOnCapturedContext,
                webProxy,
                ResilientHttpClientFactory.DefaultTimeout);

            IdentityClient = new IdentityClientInternal(
                new Uri(Check.NotNullOrWhiteSpace(settings.IdentityServerUri, nameof(settings.IdentityServerUri))),
                _httpClientFactory,
                settings.RequireHttps)
            {
                TimeoutForIdentityServer = settings.TimeoutForIdentityServer
            };
        }

        /// <summary>
        /// Occurs when the access token is refreshed or renewed.
        /// </summary>
        public event EventHandler<TokenRefreshedEventArgs> TokenRefreshed;

        /// <summary>
        /// Gets the base URI of the service API.
        /// </summary>
        public Uri ApiBaseUri { get; }

        /// <summary>
        /// Gets the request timeout for the service API. Zero keeps the factory's timeout.
        /// </summary>
        public TimeSpan TimeoutForClientApi { get; }

        /// <summary>Gets the client identifier.</summary>
        protected string ClientId { get; }

        /// <summary>Gets the client secret.</summary>
        protected string ClientSecret { get; }

        /// <summary>Gets the scope.</summary>
        protected string Scope { get; }

        /// <summary>Gets the offline token.</summary>
        protected string OfflineToken { get; }

        /// <summary>Gets the client of the identity server.</summary>
        protected IIdentityClientInternal IdentityClient { get; }

        /// <summary>
        /// Creates an authenticated <see cref="HttpClient"/> to <see cref="ApiBaseUri"/>. The caller disposes it.
        /// </summary>
        public async Task<HttpClient> CreateHttpClientAsync()
        {
            var handler = await CreateHttpMessageHandler(_httpClientFactory.CreateMessageHandler());
            var client = _httpClientFactory.CreateHttpClient(handler);
            client.BaseAddress = ApiBaseUri;
            if (TimeoutForClientApi > TimeSpan.Zero)
            {
                client.Timeout = TimeoutForClientApi;
            }
            return client;
        }

        /// <summary>
        /// Creates the handler that adds the access token to the requests.
        /// </summary>
        /// <param name="innerHandler">The handler made by the http client factory.</param>
        protected abstract Task<HttpMessageHandler> CreateHttpMessageHandler(HttpMessageHandler innerHandler);

        /// <summary>
        /// Raises <see cref="TokenRefreshed"/>.
        /// </summary>
        /// <param name="e">Event arguments.</param>
        protected void OnTokenRefreshedInternal(TokenRefreshedEventArgs e)
        {
            TokenRefreshed?.Invoke(this, e);
        }
    }
}
