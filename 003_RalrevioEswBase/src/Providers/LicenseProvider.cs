/*
 * Gets a company's license for a product, trying the license cache first. On a cache miss it
 * fetches from the authorization service's getLicense path, using the company id as the resource
 * key. GetLicenseAsync relies on the resource provider's default client for the current context.
 * GetLicenseOutsideApplicationContext instead mints its own JWT carrying only a company_id claim,
 * signs it with the JwtAuthorization scheme secret, and sends the product as an ApplicationType
 * header. A license fetched over HTTP is returned without being written back to the cache here.
 */
using Ralrevio.AspNetCore.Authorization;
using Ralrevio.Esw.Base.Application.Services.Cache;
using Ralrevio.Esw.Base.Domain;
using Ralrevio.Licenses.Types;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Options;
using System.Collections.Generic;
using System.Linq;
using System.Security.Claims;
using System.Threading.Tasks;

namespace Ralrevio.Esw.Base.Providers
{
    /// <summary>
    /// License provider.
    /// </summary>
    public class LicenseProvider : ILicenseProvider
    {
        /// <summary>
        /// The "D" format writes an enum as its underlying integer, so the ApplicationType header
        /// carries a number rather than the member name.
        /// </summary>
        private const string ENUM_FORMAT = "D";

        private readonly ILicenseCachingService _licenseCachingService;
        private readonly IHttpResourceProvider _resourceProvider;
        private readonly ApiJwtAuthorizationOptions _jwtOptions;

        /// <summary>
        /// Initializes a new instance of the <see cref="LicenseProvider" /> class.
        /// </summary>
        /// <param name="licenseCachingService">Caching service.</param>
        /// <param name="resourceProvider">Resource provider.</param>
        /// <param name="jwtOptions">The JWT options.</param>
        public LicenseProvider(
            ILicenseCachingService licenseCachingService,
            IHttpResourceProvider resourceProvider,
            IOptions<ApiJwtAuthorizationOptions> jwtOptions)
        {
            _licenseCachingService = Check.NotNull(licenseCachingService, nameof(licenseCachingService));
            _resourceProvider = Check.NotNull(resourceProvider, nameof(resourceProvider));
            // The options value is read once here and kept for this instance's lifetime.
            _jwtOptions = Check.NotNull(jwtOptions, nameof(jwtOptions)).Value;
        }

        /// <inheritdoc />
        public async Task<ESWLicense> GetLicenseOutsideApplicationContext(Product applicationType, long companyId)
        {
            var license = await _licenseCachingService.GetLicenseAsync(companyId, applicationType);

            // A null from the cache is treated as a miss; only then is a token built and a request
            // made.
            if (license == null)
            {
                var claims = CreateCompanyClaims(companyId);
                var customHeaders = CreateApplicationTypeHeader(applicationType);
                var secretKey = GetJwtSecret();
                // companyId appears twice: as the claim inside the token and as the path segment
                // after getLicense.
                license = await _resourceProvider.GetResourceWithCustomHeadersAsync<ESWLicense>("authorization", "getLicense", claims, customHeaders, secretKey, companyId);
            }
            return license;
        }

        /// <inheritdoc />
        public async Task<ESWLicense> GetLicenseAsync(Product applicationType, long companyId)
        {
            var license = await _licenseCachingService.GetLicenseAsync(companyId, applicationType);
            if (license == null)
            {
                // This overload uses the resource provider's default client, so authorization and
                // the ApplicationType header come from the current HTTP context rather than from
                // parameters.
                license = await _resourceProvider.GetResourceAsync<ESWLicense>(
                    "authorization",
                    "getLicense",
                    companyId);
            }

            return license;
        }

        private IHeaderDictionary CreateApplicationTypeHeader(Product applicationType)
        {
            return new HeaderDictionary
            {
                new KeyValuePair<string, Microsoft.Extensions.Primitives.StringValues>("ApplicationType", applicationType.ToString(ENUM_FORMAT))
            };
        }

        private IEnumerable<Claim> CreateCompanyClaims(long companyId)
        {
            return new List<Claim>
            {
                new Claim("company_id", companyId.ToString())
            };
        }

        private string GetJwtSecret()
        {
            // The secret comes from the scheme named JwtAuthorization; a missing Schemes list or
            // scheme gives null here before the check.
            var jwtSecret = _jwtOptions.Schemes?.FirstOrDefault(s => s.SchemeName == "JwtAuthorization")?.JwtSecret;
            return Check.NotNullOrEmpty(jwtSecret, nameof(jwtSecret));
        }
    }
}
