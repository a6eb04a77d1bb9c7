/*
 * Decides whether a license check applies to the current request, with an override: when the
 * UnlimitedLicense flag is on, no check is required for any product. Otherwise Projects requests
 * follow the LimitedUsersPackage flag and all other application types are checked. Flags come from
 * the current user or from a caller-supplied dictionary, while the application type is always read
 * from the current HttpContext.
 */
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Esw.Features;
using Ralrevio.Licenses.Types;
using Ralrevio.Utils;
using Microsoft.AspNetCore.Http;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Services.License
{
    /// <summary>
    /// Provides info if license should be checked.
    /// </summary>
    /// <seealso cref="IShouldCheckLicenseService" />
    public class TestingShouldCheckLicenseService : IShouldCheckLicenseService
    {
        private readonly IHttpContextAccessor _httpContextAccessor;

        /// <summary>
        /// Initializes a new instance of the <see cref="TestingShouldCheckLicenseService"/> class.
        /// </summary>
        /// <param name="httpContextAccessor">Used to access the current Http context.</param>
        public TestingShouldCheckLicenseService(IHttpContextAccessor httpContextAccessor)
        {
            _httpContextAccessor = Check.NotNull(httpContextAccessor, nameof(httpContextAccessor));
        }

        /// <inheritdoc/>
        public bool ShouldCheckLicense()
        {
            // Both flags are read before the decision, even when the first one alone settles it.
            return ShouldCheckLicense(
                FeatureFlagHelper.IsFeatureEnabled(_httpContextAccessor.HttpContext.User, FeatureFlags.UnlimitedLicense),
                FeatureFlagHelper.IsFeatureEnabled(_httpContextAccessor.HttpContext.User, FeatureFlags.LimitedUsersPackage));
        }

        /// <inheritdoc/>
        public bool ShouldCheckLicense(IDictionary<FeatureFlags, bool> featureFlags)
        {
            return ShouldCheckLicense(
                FeatureFlagHelper.IsFeatureEnabled(featureFlags, FeatureFlags.UnlimitedLicense),
                FeatureFlagHelper.IsFeatureEnabled(featureFlags, FeatureFlags.LimitedUsersPackage));
        }

        /// <summary>
        /// Worked cases: UnlimitedLicense on gives false for every product; off with Projects gives
        /// the LimitedUsersPackage value; off with any other product gives true.
        /// </summary>
        private bool ShouldCheckLicense(bool isLicenseUnlimited, bool isProjectsLicenseEnabled)
        {
            // Checking this first lets UnlimitedLicense override the Projects flag; swapping the
            // order would let LimitedUsersPackage decide Projects requests even on an unlimited
            // license.
            if (isLicenseUnlimited)
            {
                return false;
            }

            if (IsProjectsLicense())
            {
                return isProjectsLicenseEnabled;
            }

            return true;
        }

        private bool IsProjectsLicense()
        {
            return _httpContextAccessor.HttpContext.GetApplicationType() == Product.Projects;
        }
    }
}
