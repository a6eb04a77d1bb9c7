using Ralrevio.Utils;
using IdentityModel.Client;
using System;
using System.Net.Http;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Settings for create <see cref="IdentityClient"/>.
    /// </summary>
    public class IdentityClientSettings
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="clientId">Unique client identificator.</param>
        /// <param name="identityServerUri">Identity server URI.</param>
        /// <param name="httpClientFactory">HTTP client factory.</param>
        public IdentityClientSettings(string clientId, string identityServerUri, IHttpClientFactory httpClientFactory)
            : this(clientId, new Uri(identityServerUri), httpClientFactory) { }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="clientId">Unique client identificator.</param>
        /// <param name="identityServerUri">Identity server URI.</param>
        /// <param name="httpClientFactory">HTTP client factory.</param>
        public IdentityClientSettings(string clientId, Uri identityServerUri, IHttpClientFactory httpClientFactory)
        {
            // Checking here means an IdentityClient built from these settings never sees a blank
            // client id, a null URI or a null factory. ClientSecret and the endpoint URIs are not
            // checked, and null endpoints fall back to defaults.
            ClientId = Check.NotNullOrWhiteSpace(clientId, nameof(clientId));
            IdentityServerUri = Check.NotNull(identityServerUri, nameof(identityServerUri));
            HttpClientFactory = Check.NotNull(httpClientFactory, nameof(httpClientFactory));
        }

        /// <summary>
        /// Unique client identificator.
        /// </summary>
        public string ClientId { get; }

        /// <summary>
        /// The client secret.
        /// </summary>
        public string ClientSecret { get; set; }

        /// <summary>
        /// The Identity Server URI.
        /// </summary>
        public Uri IdentityServerUri { get; }

        /// <summary>
        /// Http client facory
        /// </summary>
        public IHttpClientFactory HttpClientFactory { get; }

        /// <summary>
        /// The OpenID/OAuth Scopes for which the application is requesting <see cref="AccessTokenDelegatingHandler"/>.
        /// </summary>
        public string Scope { get; set; }

        /// <summary>
        /// Gets or sets register Uri.
        /// </summary>
        public Uri RegisterUri { get; set; }

        /// <summary>
        /// Gets or sets confirmation email Uri.
        /// </summary>
        public Uri ConfirmationEmailUri { get; set; }

        /// <summary>
        /// Gets or sets reset password Uri.
        /// </summary>
        public Uri ResetPasswordUri { get; set; }

        /// <summary>
        /// Gets or sets set password Uri.
        /// </summary>
        public Uri SetPasswordUri { get; set; }

        /// <summary>
        /// Gets or sets requests with HTTPS protocol for indentity server.
        /// </summary>
        public bool RequireHttps { get; set; } = true;
    }
}
