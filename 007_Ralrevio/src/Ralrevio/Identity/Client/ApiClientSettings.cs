using Ralrevio.Identity.Client.Old;
using Polly;
using System;
using System.Net;
using System.Net.Http;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Client settings.
    /// </summary>
    public class ApiClientSettings
    {
        /// <summary>
        /// Client api Uri.
        /// </summary>
        public string ApiBaseUri { get; set; }
        /// <summary>
        /// Client identifier.
        /// </summary>
        public string ClientId { get; set; }
        /// <summary>
        /// Client secret for token.
        /// </summary>
        public string ClientSecret { get; set; }
        /// <summary>
        /// Offline token - for login with token, not with user name and password.
        /// </summary>
        public string OfflineToken { get; set; }
        /// <summary>
        /// Scope.
        /// </summary>
        public string Scope { get; set; }
        /// <summary>
        /// Identity server Uri.
        /// </summary>
        public string IdentityServerUri { get; set; }
        /// <summary>
        /// Proxy address.
        /// </summary>
        public string? Proxy { get; set; }
        /// <summary>
        /// Proxy credentials.
        /// </summary>
        public NetworkCredential? ProxyCredential { get; set; }
        /// <summary>
        /// Requires https. Default value is <see langword="true"/>.
        /// </summary>
        public bool RequireHttps { get; set; } = true;

        /// <summary>
        /// Request timeout for identity server. If not specified, default timeout of IdentityModel HttpClient is used.
        /// </summary>
        public TimeSpan TimeoutForIdentityServer { get; set; }

        /// <summary>
        /// Request timeout for identity client. If not, default timeout of HttpClient is used.
        /// </summary>
        public TimeSpan TimeoutForClientApi { get; set; }

        /// <summary>
        /// Resiliency policy. If not specified, the default resiliency policy is used if <see cref="HttpClientEx"/> is used.
        /// </summary>
        public IAsyncPolicy<HttpResponseMessage> ResiliencyPolicy { get; set; }
    }
}
