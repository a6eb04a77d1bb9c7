using System;
using System.Net.Http;
using Polly;
using IdentityModel.Client;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Ralrevio service api client.
    /// </summary>
    public class ServiceApiClient : ServiceApiClientBase
    {
        private string _accessToken;
        private DateTime _tokenValidTo;

        /// <summary>
        /// Constructor. Create service api client with settnings. Service api client
        /// will be cached and automatically renewed accessToken after its expiration
        /// and handeling http request.
        /// </summary>
        /// <param name="clientId">Client id.</param>
        /// <param name="identityServerUri">Identity server URI.</param>
        /// <param name="offlineToken">Offline token for authentication.</param>
        public ServiceApiClient(
            string clientId,
            Uri identityServerUri,
            string offlineToken)
            :
            this(clientId, offlineToken, identityServerUri, ResiliencyPolicies.Default)
        {
        }

        /// <summary>
        /// Constructor. Create service api client with settnings. Service api client
        /// will be cached and automatically renewed accessToken after its expiration
        /// and handeling http request.
        /// </summary>
        /// <param name="clientId">Client id.</param>
        /// <param name="offlineToken">Offline token for authentication.</param>
        /// <param name="identityServerUri">Identity server URI.</param>
        /// <param name="resiliencyPolicy">Polly resiliency policy.</param>
        public ServiceApiClient(
            string clientId,
            string offlineToken,
            Uri identityServerUri,
            IAsyncPolicy<HttpResponseMessage> resiliencyPolicy) : this(new ApiClientSettings()
            {
                ClientId = clientId,
                OfflineToken = offlineToken,
                IdentityServerUri = identityServerUri.ToString(),
                ResiliencyPolicy = resiliencyPolicy
            })
        { }

        /// <summary>
        /// Constructor. Create service api client with settnings. Service api client
        /// will be cached and automatically renewed accessToken after its expiration
        /// and handeling http request.
        /// </summary>
        /// <param name="clientId">Client id.</param>
        /// <param name="scope">Scope.</param>
        /// <param name="identityServerUri">Identity server URI.</param>
        public ServiceApiClient(
            string clientId,
            string scope,
            Uri identityServerUri)
            :
            this(clientId, null, scope, identityServerUri, ResiliencyPolicies.Default)
        {
        }

        /// <summary>
        /// Constructor. Create service api client with settnings. Service api client
        /// will be cached and automatically renewed accessToken after its expiration
        /// and handeling http request.
        /// </summary>
        /// <param name="clientId">Client id.</param>
        /// <param name="clientSecret">Client secret.</param>
        /// <param name="scope">Scope.</param>
        /// <param name="identityServerUri">Identity server URI.</param>
        public ServiceApiClient(
            string clientId,
            string clientSecret,
            string scope,
            Uri identityServerUri)
            :
            this(clientId, clientSecret, scope, identityServerUri, ResiliencyPolicies.Default)
        {
        }

        /// <summary>
        /// Constructor. Create service api client with settnings. Service api client
        /// will be cached and automatically renewed accessToken after its expiration
        /// and handeling http request.
        /// </summary>
        /// <param name="clientId">Client id.</param>
        /// <param name="clientSecret">Client secret.</param>
        /// <param name="scope">Scope.</param>
        /// <param name="identityServerUri">Identity server URI.</param>
        /// <param name="resiliencyPolicy">Polly resiliency policy.</param>
        public ServiceApiClient(
            string clientId,
            string clientSecret,
            string scope,
            Uri identityServerUri,
            IAsyncPolicy<HttpResponseMessage> resiliencyPolicy)
            :
            this(new ApiClientSettings()
            {
                ClientId = clientId,
                ClientSecret = clientSecret,
                Scope = scope,
                IdentityServerUri = identityServerUri.ToString(),
                ResiliencyPolicy = resiliencyPolicy
            })
        {
        }

        /// <summary>
        /// Constructor. Create service api client with settnings. Service api client
        /// will be cached and automatically renewed accessToken after its expiration
        /// and handeling http request.
        /// </summary>
        /// <param name="settings">Settings for object create.</param>
        public ServiceApiClient(ApiClientSettings settings) : base(settings)
        {
        }

        /// <summary>
        /// Create http message handler for http api client.
        /// </summary>
        protected async override System.Threading.Tasks.Task<HttpMessageHandler> CreateHttpMessageHandler(HttpMessageHandler innerHandler)
        {
            var discoConfiguration = await IdentityClient.GetDiscoveryDocument();

            // The policy wrapper is kept outermost. The token handler is placed between it and the
            // transport handler, so every retry passes through token handling again.
            var policy = innerHandler as ResilientHttpClientFactory.PolicyHandler;
            if (policy != null)
            {
                innerHandler = policy.InnerHandler;
            }

            // A non-blank offline token selects the refresh-token flow; otherwise the
            // client-credentials flow is used with the id, secret and scope.
            if (!string.IsNullOrWhiteSpace(OfflineToken))
            {
                var refreshTokenHandler = new RefreshTokenDelegatingHandler(discoConfiguration.TokenEndpoint, ClientId, OfflineToken, innerHandler);

                refreshTokenHandler.TokenRefreshed += TokenRefreshedHandler;

                if (policy != null)
                {
                    policy.InnerHandler = refreshTokenHandler;
                }

                return refreshTokenHandler;
            }
            else
            {
                // The last token and its expiry are passed in, so a newly built handler can reuse
                // a token that has not expired instead of requesting another.
                var accessTokenHandler = new AccessTokenDelegatingHandler(
                    discoConfiguration.TokenEndpoint,
                    ClientId,
                    ClientSecret,
                    Scope,
                    innerHandler,
                    _accessToken,
                    _tokenValidTo);

                accessTokenHandler.TokenRenewed += TokenRenewedHandler;

                if (policy != null)
                {
                    policy.InnerHandler = accessTokenHandler;
                }

                return accessTokenHandler;
            }
        }

        private void TokenRefreshedHandler(object sender, TokenRefreshedEventArgs e)
        {
            OnTokenRefreshedInternal(e);
        }

        private void TokenRenewedHandler(object sender, TokenRenewedEventArgs e)
        {
            _accessToken = e.AccessToken;
            // ExpiresIn is in seconds from now and uses local time, so a value of 3600 means about
            // one hour from when the event is handled.
            _tokenValidTo = DateTime.Now.AddSeconds(e.ExpiresIn);

            // Renewals are reported through the refresh event with a null refresh token, so
            // subscribers see both flows as one event.
            OnTokenRefreshedInternal(new TokenRefreshedEventArgs(e.AccessToken, null, e.ExpiresIn));
        }
    }
}
