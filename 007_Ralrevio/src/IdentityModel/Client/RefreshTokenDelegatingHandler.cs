using IdentityModel;
using IdentityModel.Client;
using Ralrevio.Identity.Client.Old;
using System;
using System.IdentityModel.Tokens.Jwt;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading;
using System.Threading.Tasks;

namespace IdentityModel.Client
{
    /// <summary>
    /// A <see cref="DelegatingHandler"/> that refreshes the access token before sending a new request.
    /// </summary>
    public class RefreshTokenDelegatingHandler : DelegatingHandler
    {
        #region Private fields & properties

        /// <summary>
        /// Guards _accessToken, _refreshToken and _offlineToken. Every read and write of them waits
        /// at most Timeout for this lock, and a timed-out wait is treated as having no token.
        /// </summary>
        private readonly SemaphoreSlim _lock = new SemaphoreSlim(1, 1);
        private readonly Ralrevio.Identity.Client.Old.TokenClient _tokenClient;
        private string _accessToken;
        private string _refreshToken;
        private string _offlineToken;
        private bool _disposed = false;

        #endregion
        #region Properties

        /// <summary>
        /// The timeout when acquiring a new token. Defaults to <c>TimeSpan.FromSeconds(5)</c>.
        /// </summary>
        public TimeSpan Timeout { get; set; } = TimeSpan.FromSeconds(5);

        /// <summary>
        /// Gets the current access token.
        /// </summary>
        /// <value>
        /// The access token.
        /// </value>
        public string AccessToken
        {
            get
            {
                // If the lock is not acquired within Timeout, null is returned instead of
                // throwing, so callers see the token as missing.
                if (_lock.Wait(Timeout))
                {
                    try
                    {
                        return _accessToken;
                    }
                    finally
                    {
                        _lock.Release();
                    }
                }
                return null;
            }
        }

        /// <summary>
        /// Gets the current refresh token.
        /// </summary>
        /// <value>
        /// The refresh token.
        /// </value>
        public string RefreshToken
        {
            get
            {
                // Same timeout rule as AccessToken: null when the lock cannot be acquired in time.
                if (_lock.Wait(Timeout))
                {
                    try
                    {
                        return _refreshToken;
                    }
                    finally
                    {
                        _lock.Release();
                    }
                }
                return null;
            }
        }

        /// <summary>
        /// Gets the current offline token.
        /// </summary>
        /// <value>
        /// The offline token.
        /// </value>
        public string OfflineToken
        {
            get
            {
                // Same timeout rule as AccessToken: null when the lock cannot be acquired in time.
                if (_lock.Wait(Timeout))
                {
                    try
                    {
                        return _offlineToken;
                    }
                    finally
                    {
                        _lock.Release();
                    }
                }
                return null;
            }
        }

        #endregion

        #region Event

        /// <summary>
        /// Occurs when token is refreshed.
        /// </summary>
        public event EventHandler<TokenRefreshedEventArgs> TokenRefreshed = (c, e) => { };

        #endregion

        #region Constructor

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="offlineToken">The offline token.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string offlineToken)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId), null, null, offlineToken)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="refreshToken">The refresh token.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string clientSecret, string refreshToken)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId, clientSecret, null, AuthenticationStyle.BasicAuthentication), refreshToken)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The access token.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string clientSecret, string refreshToken, string accessToken)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId, clientSecret, null, AuthenticationStyle.BasicAuthentication), refreshToken, accessToken)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The access token.</param>
        /// <param name="offlineToken">The offline token.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string clientSecret, string refreshToken, string accessToken, string offlineToken)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId, clientSecret, null, AuthenticationStyle.BasicAuthentication), refreshToken, accessToken, offlineToken)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="offlineToken">The offline token.</param>
        /// <param name="innerHandler">The inner handler.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string offlineToken, HttpMessageHandler innerHandler)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId), null, null, offlineToken, innerHandler)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="innerHandler">The inner handler.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string clientSecret, string refreshToken, HttpMessageHandler innerHandler)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId, clientSecret, null, AuthenticationStyle.BasicAuthentication), refreshToken, innerHandler)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The last known access token.</param>
        /// <param name="innerHandler">The inner handler.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string clientSecret, string refreshToken, string accessToken, HttpMessageHandler innerHandler)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId, clientSecret, null, AuthenticationStyle.BasicAuthentication), refreshToken, accessToken, innerHandler)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="tokenEndpoint">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The last known access token.</param>
        /// <param name="offlineToken">The offline token.</param>
        /// <param name="innerHandler">The inner handler.</param>
        public RefreshTokenDelegatingHandler(string tokenEndpoint, string clientId, string clientSecret, string refreshToken, string accessToken, string offlineToken, HttpMessageHandler innerHandler)
            : this(new Ralrevio.Identity.Client.Old.TokenClient(tokenEndpoint, clientId, clientSecret, null, AuthenticationStyle.BasicAuthentication), refreshToken, accessToken, offlineToken, innerHandler)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="client">The client to be used for token refresh</param>
        /// <param name="refreshToken">The refresh token.</param>
        public RefreshTokenDelegatingHandler(Ralrevio.Identity.Client.Old.TokenClient client, string refreshToken)
        {
            // Constructors without an innerHandler leave InnerHandler unset; DelegatingHandler
            // requires it to be assigned before the first request is sent.
            _tokenClient = client;
            _refreshToken = refreshToken;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="client">The client.</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The last known access token.</param>
        public RefreshTokenDelegatingHandler(Ralrevio.Identity.Client.Old.TokenClient client, string refreshToken, string accessToken)
        {
            _tokenClient = client;
            _refreshToken = refreshToken;
            _accessToken = accessToken;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="client">The client to be used for token refresh</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The last known access token.</param>
        /// <param name="offlineToken">The offline token.</param>
        public RefreshTokenDelegatingHandler(Ralrevio.Identity.Client.Old.TokenClient client, string refreshToken, string accessToken, string offlineToken)
        {
            _tokenClient = client;
            _refreshToken = refreshToken;
            _accessToken = accessToken;
            _offlineToken = offlineToken;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="client">The client to be used for token refresh</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="innerHandler">The inner handler.</param>
        public RefreshTokenDelegatingHandler(Ralrevio.Identity.Client.Old.TokenClient client, string refreshToken, HttpMessageHandler innerHandler) : base(innerHandler)
        {
            _tokenClient = client;
            _refreshToken = refreshToken;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="client">The client to be used for token refresh</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The last known access token.</param>
        /// <param name="innerHandler">The inner handler.</param>
        public RefreshTokenDelegatingHandler(Ralrevio.Identity.Client.Old.TokenClient client, string refreshToken, string accessToken, HttpMessageHandler innerHandler) : base(innerHandler)
        {
            _tokenClient = client;
            _refreshToken = refreshToken;
            _accessToken = accessToken;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="RefreshTokenDelegatingHandler"/> class.
        /// </summary>
        /// <param name="client">The client to be used for token refresh</param>
        /// <param name="refreshToken">The refresh token.</param>
        /// <param name="accessToken">The last known access token.</param>
        /// <param name="offlineToken">The offline token.</param>
        /// <param name="innerHandler">The inner handler.</param>
        public RefreshTokenDelegatingHandler(Ralrevio.Identity.Client.Old.TokenClient client, string refreshToken, string accessToken, string offlineToken, HttpMessageHandler innerHandler) : base(innerHandler)
        {
            _tokenClient = client;
            _refreshToken = refreshToken;
            _accessToken = accessToken;
            _offlineToken = offlineToken;
        }

        #endregion

        /// <summary>
        /// Sends an HTTP request to the inner handler to send to the server.
        /// </summary>
        /// <param name="request">The HTTP request message to send to the server.</param>
        /// <param name="cancellationToken">A cancellation token to cancel operation.</param>
        /// <returns>
        /// Task of <see cref="HttpResponseMessage" />.
        /// </returns>
        protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            // A lock timeout yields null here, which the check below handles like a missing token
            // and triggers a refresh.
            var accessToken = await GetAccessTokenAsync(cancellationToken);

            // A refresh happens when the token is absent, cannot be parsed as a JWT, or is past
            // its expiry. Otherwise the stored token is used without contacting the token
            // endpoint.
            if (accessToken.IsMissing() || !IsTokenValid(accessToken))
            {
                // This first attempt uses the refresh token, or the offline token when no refresh
                // token is stored.
                if (!await RefreshTokensAsync(cancellationToken))
                {
                    // If that attempt fails, the offline token is sent explicitly as a second try
                    // before giving up.
                    var offlineToken = OfflineToken;
                    if (!string.IsNullOrWhiteSpace(offlineToken))
                    {
                        if (!await RefreshTokensAsync(cancellationToken, offlineToken))
                        {
                            // A 401 is produced locally and the inner handler is never called.
                            // RequestMessage is set so callers can still tell which request it
                            // belongs to.
                            return new HttpResponseMessage(HttpStatusCode.Unauthorized) { RequestMessage = request };
                        }
                    }
                    else
                    {
                        return new HttpResponseMessage(HttpStatusCode.Unauthorized) { RequestMessage = request };
                    }
                }
            }

            // AccessToken is read again because a refresh above may have replaced it. The local
            // accessToken variable may be stale.
            request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", AccessToken);

            // send request with new token
            var response = await base.SendAsync(request, cancellationToken).ConfigureAwait(false);
            // Only 401 leads to a refresh and resend; every other status goes back to the caller
            // unchanged.
            if (response.StatusCode != HttpStatusCode.Unauthorized)
            {
                return response;
            }

            // on failure try to refresh (in case replay nonce failure) and try again
            // even if the initial failed because of something else but replay nonce, the second call won't hurt.
            if (!await RefreshTokensAsync(cancellationToken))
            {
                // If the refresh fails, the original 401 response is returned to the caller
                // undisposed.
                return response;
            }

            // The first response is discarded, so it is disposed before the request is sent again.
            response.Dispose();
            request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", AccessToken);
            // The same request object is sent a second time with only the Authorization header
            // changed. This second response is returned whatever its status, so there is at most
            // one retry.
            return await base.SendAsync(request, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Releases the unmanaged resources and disposes of the managed resources used by the <see cref="RefreshTokenDelegatingHandler" />.
        /// </summary>
        /// <param name="disposing"><c>true</c> to release both managed and unmanaged resources; <c>false</c> to release only unmanaged resources.</param>
        protected override void Dispose(bool disposing)
        {
            // _disposed makes repeated Dispose calls dispose the semaphore only once.
            if (disposing && !_disposed)
            {
                _disposed = true;
                _lock.Dispose();
            }

            base.Dispose(disposing);
        }

        #region Refresh tokens

        /// <summary>
        /// Refresh the tokens.
        /// </summary>
        /// <param name="cancellationToken">The cancellation token.</param>
        /// <param name="token">The token.</param>
        /// <returns>
        /// <c>true</c> if the token could be refreshed, <c>false</c> otherwise.
        /// </returns>
        private async Task<bool> RefreshTokensAsync(CancellationToken cancellationToken, string? token = null)
        {
            TokenResponse response;
            // An explicit token takes precedence. Otherwise the refresh token is used, then the
            // offline token. With none available, false is returned without any network call.
            if (token.IsMissing())
            {
                token = RefreshToken;
                if (string.IsNullOrWhiteSpace(token))
                {
                    token = OfflineToken;
                    if (string.IsNullOrWhiteSpace(token))
                    {
                        return false;
                    }
                }
            }

            // If the lock cannot be acquired within Timeout, false is returned and the stored
            // tokens are left unchanged.
            if (await _lock.WaitAsync(Timeout, cancellationToken).ConfigureAwait(false))
            {
                try
                {
                    // The chosen token, whether refresh or offline, is sent through the same
                    // refresh-token request.
                    response = await _tokenClient.RequestRefreshTokenAsync(token, null, cancellationToken).ConfigureAwait(false);
                    // On an error response nothing is stored, the lock is released and false is
                    // returned.
                    if (!response.IsError)
                    {
                        _accessToken = response.AccessToken;
                        // When the server does not issue a new refresh token, the previous one is
                        // kept. _offlineToken is never replaced here.
                        if (!response.RefreshToken.IsMissing())
                        {
                            _refreshToken = response.RefreshToken;
                        }

                        // Handlers run on the thread pool and are not awaited, so they may run
                        // after the lock is released and after this request continues.
                        Task.Run(() =>
                        {
                            foreach (EventHandler<TokenRefreshedEventArgs> item in TokenRefreshed.GetInvocationList())
                            {
                                // Each subscriber is invoked separately, and exceptions are
                                // swallowed so one failing handler does not stop the others.
                                try
                                {
                                    // The event reports the response values, so RefreshToken may
                                    // be empty even though the handler keeps its previous one.
                                    item.Invoke(this, new TokenRefreshedEventArgs(response.AccessToken, response.RefreshToken, response.ExpiresIn));
                                }
                                catch { }
                            }
                        }).ConfigureAwait(false);

                        return true;
                    }

                }
                finally
                {
                    _lock.Release();
                }
            }
            return false;
        }

        /// <summary>
        /// Determines whether [is token valid] [the specified token].
        /// </summary>
        /// <param name="token">The token received from identity server.</param>
        /// <returns>
        ///   <c>true</c> if [is token valid] [the specified token]; otherwise, <c>false</c>.
        /// </returns>
        private bool IsTokenValid(string? token)
        {
            if (!string.IsNullOrWhiteSpace(token))
            {
                JwtSecurityToken parsedToken;
                try
                {
                    // The token is only parsed, not validated: signature and issuer are not
                    // checked. Any parse failure counts as invalid and forces a refresh.
                    parsedToken = new JwtSecurityToken(token);
                }
                catch (Exception)
                {
                    return false;
                }
                // The exp claim is compared with no clock-skew margin. A token with no exp claim
                // has ValidTo of DateTime.MinValue and is always treated as expired.
                return parsedToken.ValidTo > DateTime.UtcNow;
            }
            return false;
        }

        /// <summary>
        /// This is the awaitable, cancellable counterpart of the AccessToken getter, with the same
        /// null-on-timeout rule.
        /// </summary>
        private async Task<string> GetAccessTokenAsync(CancellationToken cancellationToken)
        {
            if (await _lock.WaitAsync(Timeout, cancellationToken).ConfigureAwait(false))
            {
                try
                {
                    return _accessToken;
                }
                finally
                {
                    _lock.Release();
                }
            }

            return null;
        }

        #endregion
    }
}
