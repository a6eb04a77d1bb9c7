/*
 * HTTP message handler that sets the Authorization header on each outgoing request to a Bearer
 * JWT. The JWT is built from the claims of the ClaimsPrincipal resolved from the injected service
 * provider and signed with the secret of the options scheme named JwtAuthorization. Both the
 * principal and the secret are looked up on every send rather than once in the constructor, so
 * each request carries the claims current at that moment. The class is abstract, so it is used
 * through a derived handler registered in an HTTP client pipeline.
 */
using Ralrevio.AspNetCore.Authorization;
using Ralrevio.Utils;
using Microsoft.Extensions.DependencyInjection;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Security.Claims;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// Adds authorization claims and JWT token from current context.
    /// </summary>
    /// <seealso cref="DelegatingHandler" />
    public abstract class ClaimsAuthorizationHandler : DelegatingHandler
    {
        private readonly ApiJwtAuthorizationOptions _jwtOptions;
        private readonly IServiceProvider _serviceProvider;

        /// <summary>
        /// Initializes a new instance of the <see cref="ClaimsAuthorizationHandler"/> class.
        /// </summary>
        /// <param name="serviceProvider">Service provider.</param>
        /// <param name="jwtOptions">The JWT options.</param>
        public ClaimsAuthorizationHandler(
            IServiceProvider serviceProvider,
            ApiJwtAuthorizationOptions jwtOptions)
        {
            _jwtOptions = Check.NotNull(jwtOptions, nameof(jwtOptions));
            _serviceProvider = Check.NotNull(serviceProvider, nameof(serviceProvider));
        }

        /// <inheritdoc/>
        protected override async Task<HttpResponseMessage> SendAsync(HttpRequestMessage request, CancellationToken cancellationToken)
        {
            // Assigning the header replaces any Authorization value the caller already put on the
            // request, so this handler's token always wins.
            request.Headers.Authorization = CreateAuthorizationHeader();
            return await base.SendAsync(request, cancellationToken);
        }

        private AuthenticationHeaderValue CreateAuthorizationHeader()
        {
            return new AuthenticationHeaderValue(
                "Bearer",
                JwtAuthorizationHelper.CreateJwtTokenFromClaims(GetClaims(), GetJwtSecret()));
        }

        private IEnumerable<Claim> GetClaims()
        {
            // The principal is resolved from the provider given to the constructor, so its
            // lifetime and contents follow that provider's registrations.
            return _serviceProvider.GetService<ClaimsPrincipal>().Claims;
        }

        private string GetJwtSecret()
        {
            // When Schemes is null or has no JwtAuthorization entry, the null-conditional chain
            // yields null, and that value is what gets passed to the check.
            var jwtSecret = _jwtOptions.Schemes?.FirstOrDefault(s => s.SchemeName == "JwtAuthorization")?.JwtSecret;
            return Check.NotNullOrEmpty(jwtSecret, nameof(jwtSecret));
        }
    }
}
