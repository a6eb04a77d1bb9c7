using System;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading;
using System.Threading.Tasks;

namespace IdentityModel.Client
{
    /// <summary>
    /// A <see cref="DelegatingHandler"/> that gets an access token with the client credentials grant
    /// and renews it when it expires.
    /// </summary>
    public class AccessTokenDelegatingHandler : DelegatingHandler
    {
        private readonly SemaphoreSlim _lock = new SemaphoreSlim(1, 1);
        private readonly HttpClient _tokenHttpClient = new HttpClient();
        private readonly string _tokenEndpoint;
        private readonly string _clientId;
        private readonly string _clientSecret;
        private readonly string _scope;
        private string _accessToken;
        private DateTime _tokenValidTo;

        /// <summary>
        /// Initializes a new instance of the <see cref="AccessTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="scope">The requested scope.</param>
        /// <param name="innerHandler">The inner handler.</param>
        /// <param name="accessToken">The last known access token, or <c>null</c>.</param>
        /// <param name="tokenValidTo">The local time until which <paramref name="accessToken"/> is used.</param>
        public AccessTokenDelegatingHandler(string tokenEndpoint, string clientId, string clientSecret, string scope,
            HttpMessageHandler innerHandler, string accessToken, DateTime tokenValidTo)
            : base(innerHandler)
        {
            _tokenEndpoint = tokenEndpoint;
            _clientId = clientId;
            _clientSecret = clientSecret;
            _scope = scope;
            _accessToken = accessToken;
            _tokenValidTo = tokenValidTo;
        }

        /// <summary>
        /// The timeout when acquiring a new token. Defaults to <c>TimeSpan.FromSeconds(5)</c>.
        /// </summary>
        public TimeSpan Timeout { get; set; } = TimeSpan.FromSeconds(5);

        /// <summary>
        /// Occurs when a new access token is received.
        /// </summary>
        public event EventHandler<TokenRenewedEventArgs> TokenRenewed = (c, e) => { };

        /// <inheritdoc/>
        protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            var accessToken = await GetValidAccessTokenAsync(false, cancellationToken).ConfigureAwait(false);
            if (accessToken.IsMissing())
            {
                return new HttpResponseMessage(HttpStatusCode.Unauthorized) { RequestMessage = request };
            }

            request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);
            var response = await base.SendAsync(request, cancellationToken).ConfigureAwait(false);
            if (response.StatusCode != HttpStatusCode.Unauthorized)
            {
                return response;
            }

            // The token was refused before its time: renew it and send the request once more.
            accessToken = await GetValidAccessTokenAsync(true, cancellationToken).ConfigureAwait(false);
            if (accessToken.IsMissing())
            {
                return response;
            }

            response.Dispose();
            request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);
            return await base.SendAsync(request, cancellationToken).ConfigureAwait(false);
        }

        private async Task<string> GetValidAccessTokenAsync(bool forceRenew, CancellationToken cancellationToken)
        {
            if (!await _lock.WaitAsync(Timeout, cancellationToken).ConfigureAwait(false))
            {
                return null;
            }

            try
            {
                if (!forceRenew && _accessToken.IsPresent() && DateTime.Now < _tokenValidTo)
                {
                    return _accessToken;
                }

                var response = await _tokenHttpClient.RequestClientCredentialsTokenAsync(new ClientCredentialsTokenRequest
                {
                    Address = _tokenEndpoint,
                    ClientId = _clientId,
                    ClientSecret = _clientSecret,
                    Scope = _scope
                }, cancellationToken).ConfigureAwait(false);

                if (response.IsError)
                {
                    return null;
                }

                var args = new TokenRenewedEventArgs(response.AccessToken, response.ExpiresIn);
                _accessToken = args.AccessToken;
                _tokenValidTo = DateTime.Now.AddSeconds(args.ExpiresIn);
                TokenRenewed(this, args);
                return _accessToken;
            }
            finally
            {
                _lock.Release();
            }
        }

        /// <inheritdoc/>
        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                _tokenHttpClient.Dispose();
            }
            base.Dispose(disposing);
        }
    }
}
