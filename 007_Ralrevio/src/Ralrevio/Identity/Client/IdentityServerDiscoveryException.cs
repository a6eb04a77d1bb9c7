using System;
using IdentityModel.Client;
using Ralrevio.Utils;

namespace Ralrevio.Identity.Client
{
    /// <summary>
    /// Exception thrown when IdentityServer discovery process has ended with an error.
    /// </summary>
    public class IdentityServerDiscoveryException : IdentityClientException
    {
        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="response">Discovery result.</param>
        public IdentityServerDiscoveryException(DiscoveryDocumentResponse response)
            : base(Resources.IdentityServerDiscoveryException)
        {
            // A null response is rejected at construction, so the Response property is never null.
            Response = Check.NotNull(response, nameof(response));
        }

        /// <summary>
        /// Gets the discovery result.
        /// </summary>
        public DiscoveryDocumentResponse Response { get; }
    }
}
