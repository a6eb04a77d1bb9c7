using IdentityModel.Client;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Identity.Client.Old
{
    /// <summary>
    /// Client for one token endpoint with fixed client credentials.
    /// </summary>
    public class TokenClient
    {
        private readonly HttpClient _client;

        /// <summary>
        /// Constructor for a client without a secret; the client id is posted with the form values.
        /// </summary>
        /// <param name="address">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        public TokenClient(string address, string clientId)
            : this(address, clientId, null, null, AuthenticationStyle.PostValues)
        {
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="address">The token endpoint.</param>
        /// <param name="clientId">The client identifier.</param>
        /// <param name="clientSecret">The client secret.</param>
        /// <param name="innerHttpMessageHandler">The handler for the token requests; <c>null</c> for a new <see cref="HttpClientHandler"/>.</param>
        /// <param name="style">How the client credentials are sent.</param>
        public TokenClient(string address, string clientId, string clientSecret, HttpMessageHandler innerHttpMessageHandler = null, AuthenticationStyle style = AuthenticationStyle.BasicAuthentication)
        {
            Address = address;
            ClientId = clientId;
            ClientSecret = clientSecret;
            AuthenticationStyle = style;
            _client = new HttpClient(innerHttpMessageHandler ?? new HttpClientHandler());
        }

        /// <summary>Gets the token endpoint.</summary>
        public string Address { get; }

        /// <summary>Gets the client identifier.</summary>
        public string ClientId { get; }

        /// <summary>Gets the client secret.</summary>
        public string ClientSecret { get; }

        /// <summary>Gets how the client credentials are sent.</summary>
        public AuthenticationStyle AuthenticationStyle { get; }

        /// <summary>
        /// Requests new tokens with the refresh token grant.
        /// </summary>
        /// <param name="refreshToken">The refresh (or offline) token.</param>
        /// <param name="extra">Extra form values.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        public Task<TokenResponse> RequestRefreshTokenAsync(string refreshToken, Parameters extra = null, CancellationToken cancellationToken = default)
        {
            return _client.RequestRefreshTokenAsync(new RefreshTokenRequest
            {
                Address = Address,
                ClientId = ClientId,
                ClientSecret = ClientSecret,
                ClientCredentialStyle = AuthenticationStyle == AuthenticationStyle.BasicAuthentication
                    ? ClientCredentialStyle.AuthorizationHeader
                    : ClientCredentialStyle.PostBody,
                RefreshToken = refreshToken,
                Parameters = extra ?? new Parameters()
            }, cancellationToken);
        }
    }
}
