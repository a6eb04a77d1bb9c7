/*
 * Decides whether a license check applies to the current request. For the Projects application
 * type it follows the LimitedUsersPackage feature flag, read either from the current user or from
 * a supplied flag dictionary. For any other application type it returns true. Both public
 * overloads need a current HttpContext, because the application type is always read from it.
 */
using Ralrevio.Esw.Base.Extensions;
using Ralrevio.Esw.Features;
using Ralrevio.Licenses.Types;
using Microsoft.AspNetCore.Http;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Services.License
{
    internal class ProductionShouldCheckLicenseService : IShouldCheckLicenseService
    {
        private readonly IHttpContextAccessor _httpContextAccessor;

        public ProductionShouldCheckLicenseService(IHttpContextAccessor httpContextAccessor)
        {
            _httpContextAccessor = httpContextAccessor;
        }

        public bool ShouldCheckLicense()
        {
            // The flag is evaluated before the application type is known, even when the result
            // ends up ignored.
            return ShouldCheckLicense(
                FeatureFlagHelper.IsFeatureEnabled(
                    _httpContextAccessor.HttpContext.User, FeatureFlags.LimitedUsersPackage));
        }

        public bool ShouldCheckLicense(IDictionary<FeatureFlags, bool> featureFlags)
        {
            return ShouldCheckLicense(
                FeatureFlagHelper.IsFeatureEnabled(featureFlags, FeatureFlags.LimitedUsersPackage));
        }

        /// <summary>
        /// Worked cases: Projects with the flag off gives false (no check), Projects with the flag
        /// on gives true, and any other product gives true whatever the flag.
        /// </summary>
        private bool ShouldCheckLicense(bool isProjectsLicenseEnabled)
        {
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
