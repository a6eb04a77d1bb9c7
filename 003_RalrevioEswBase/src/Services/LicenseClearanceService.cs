/*
 * Decides whether the current request carries a license clearance that matches the configured
 * secret. The options may be absent, and without a secret the answer is always false.
 */
using Ralrevio.Esw.Base.Application.Config;
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using Microsoft.Extensions.Options;
using System;
using System.Security.Cryptography;

namespace Ralrevio.Esw.Base.Services
{
    /// <summary>
    /// Default implementation of <see cref="ILicenseClearanceService"/>.
    /// </summary>
    public class LicenseClearanceService : ILicenseClearanceService
    {
        private readonly IHttpContextAccessor _httpContextAccessor;
        private readonly LicenseClearanceOptions? _options;

        /// <summary>
        /// Creates an instance of <see cref="LicenseClearanceService"/>.
        /// </summary>
        /// <param name="httpContextAccessor">HTTP context accessor.</param>
        /// <param name="options">License clearance options.</param>
        public LicenseClearanceService(
            IHttpContextAccessor httpContextAccessor, IOptions<LicenseClearanceOptions>? options)
        {
            _httpContextAccessor = Check.NotNull(httpContextAccessor, nameof(httpContextAccessor));
            _options = options?.Value;
        }

        /// <inheritdoc/>
        public bool HasLicenseClearance()
        {
            // This is checked before the HTTP context is touched, so no request data is read when
            // no secret is configured.
            if (string.IsNullOrEmpty(_options?.Secret))
            {
                return false;
            }

            string? licenseClearance = _httpContextAccessor.HttpContext.GetLicenseClearance();

            // The request value must equal the hash of the configured secret; a missing clearance
            // fails the comparison and gives false.
            return Cryptography.GetHash(_options.Secret).Equals(licenseClearance);
        }
    }
}
