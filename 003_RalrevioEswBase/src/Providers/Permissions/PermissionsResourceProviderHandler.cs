using Ralrevio.AspNetCore.Authorization;
using System;

namespace Ralrevio.Esw.Base.Providers.Permissions
{
    /// <summary>
    /// Handler, which provides credetinals to get permissions from another service.
    /// </summary>
    /// <seealso cref="ClaimsAuthorizationHandler" />
    public class PermissionsResourceProviderHandler : ClaimsAuthorizationHandler
    {
        /// <summary>
        /// Name, which identify http client with given permissions provider credentials.
        /// </summary>
        public const string HttpClientName = "PermissionsHttpClient";

        /// <summary>
        /// Initializes a new instance of the <see cref="PermissionsResourceProviderHandler"/> class.
        /// </summary>
        /// <param name="serviceProvider">The service provider.</param>
        /// <param name="jwtOptions">The JWT options.</param>
        public PermissionsResourceProviderHandler(IServiceProvider serviceProvider, ApiJwtAuthorizationOptions jwtOptions) : base(serviceProvider, jwtOptions)
        {
        }
    }
}
