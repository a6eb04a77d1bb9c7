using IdentityModel.Client;
using System;
using System.Threading.Tasks;

namespace Ralrevio.Identity.Client.Internal
{
    /// <summary>
    /// Protocol calls to the identity server: discovery, token and user info.
    /// </summary>
    public interface IIdentityClientInternal
    {
        /// <summary>
        /// Gets or sets the timeout for requests to the identity server. Zero keeps the timeout of the factory's client.
        /// </summary>
        TimeSpan TimeoutForIdentityServer { get; set; }

        /// <summary>
        /// Logs the user in with the password grant and reads the user info with the access token.
        /// </summary>
        Task<UserInfoResponse> GetUserInfoAsync(string clientId, string clientSecret, string userName, string password, string scope);

        /// <summary>
        /// Gets the discovery document of the identity server.
        /// </summary>
        /// <exception cref="IdentityServerDiscoveryException">The discovery ended with an error.</exception>
        Task<DiscoveryDocumentResponse> GetDiscoveryDocument();
    }
}
