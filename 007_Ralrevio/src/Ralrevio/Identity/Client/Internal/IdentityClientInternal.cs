/*
 * Reads the identity server's discovery document, then uses its token and user info endpoints to
 * sign a user in with the password grant and fetch that user's info. Every request goes through a
 * new HttpClient from CreateHttpClient, which builds it with its own message handler from the
 * factory, and each client is disposed when its call ends. GetUserInfoAsync runs discovery again
 * on every call, with nothing cached. A discovery error is thrown, while a failed token request
 * comes back as an error UserInfoResponse.
 */
using IdentityModel.Client;
using Ralrevio.Utils;
using System;
using System.Net.Http;
using System.Threading.Tasks;

namespace Ralrevio.Identity.Client.Internal
{
    /// <summary>
    /// Protocol calls to the identity server through clients of the given factory.
    /// </summary>
    public class IdentityClientInternal : IIdentityClientInternal
    {
        private readonly Uri _identityServerUri;
        private readonly IHttpClientFactory _httpClientFactory;
        /// <summary>
        /// Passed to the discovery policy; with false, an http address for the identity server and
        /// its endpoints is accepted.
        /// </summary>
        private readonly bool _requireHttps;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="identityServerUri">Identity server URI.</param>
        /// <param name="httpClientFactory">Http client factory.</param>
        /// <param name="requireHttps">Whether the identity server must be called with HTTPS.</param>
        public IdentityClientInternal(Uri identityServerUri, IHttpClientFactory httpClientFactory, bool requireHttps)
        {
            _identityServerUri = Check.NotNull(identityServerUri, nameof(identityServerUri));
            _httpClientFactory = Check.NotNull(httpClientFactory, nameof(httpClientFactory));
            _requireHttps = requireHttps;
        }

        /// <inheritdoc/>
        public TimeSpan TimeoutForIdentityServer { get; set; }

        /// <inheritdoc/>
        public async Task<UserInfoResponse> GetUserInfoAsync(string clientId, string clientSecret, string userName, string password, string scope)
        {
            // Throws IdentityServerDiscoveryException on a discovery error, so no credentials are
            // sent while the endpoints are unknown.
            var disco = await GetDiscoveryDocument();

            // The same client sends the token request and the user info request and is disposed
            // after both.
            using (var client = CreateHttpClient())
            {
                var token = await client.RequestPasswordTokenAsync(new PasswordTokenRequest
                {
                    Address = disco.TokenEndpoint,
                    ClientId = clientId,
                    ClientSecret = clientSecret,
                    UserName = userName,
                    Password = password,
                    Scope = scope
                });

                // A failed login is answered as a user info error that carries the token endpoint's answer.
                if (token.IsError)
                {
                    return token.HttpResponse != null
                        ? await ProtocolResponse.FromHttpResponseAsync<UserInfoResponse>(token.HttpResponse)
                        : ProtocolResponse.FromException<UserInfoResponse>(token.Exception, token.Error);
                }

                // The access token from the password grant authenticates the user info request.
                return await client.GetUserInfoAsync(new UserInfoRequest
                {
                    Address = disco.UserInfoEndpoint,
                    Token = token.AccessToken
                });
            }
        }

        /// <inheritdoc/>
        public async Task<DiscoveryDocumentResponse> GetDiscoveryDocument()
        {
            DiscoveryDocumentResponse disco;
            // This client is disposed before the error check; disco keeps the parsed answer.
            using (var client = CreateHttpClient())
            {
                disco = await client.GetDiscoveryDocumentAsync(new DiscoveryDocumentRequest
                {
                    Address = _identityServerUri.ToString(),
                    Policy = { RequireHttps = _requireHttps }
                });
            }

            if (disco.IsError)
            {
                throw new IdentityServerDiscoveryException(disco);
            }
            return disco;
        }

        private HttpClient CreateHttpClient()
        {
            var client = _httpClientFactory.CreateHttpClient(_httpClientFactory.CreateMessageHandler());
            // A zero or negative value, such as the default TimeSpan, keeps the timeout the
            // factory set.
            if (TimeoutForIdentityServer > TimeSpan.Zero)
            {
                client.Timeout = TimeoutForIdentityServer;
            }
            return client;
        }
    }
}
