using Ralrevio.Esw.Features;
using Ralrevio.Utils;
using System;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Services.License
{
    /// <summary>
    /// Base implementation to decide whether the license should be checked (<see cref="ILicenseClearanceService"/>)
    /// before calling license service (for example <see cref="KL.IBaseLicenseService"/>.
    /// </summary>
    public abstract class BeforeLicenseCheckService
    {
        private readonly ILicenseClearanceService _clearanceService;
        private readonly IShouldCheckLicenseService _shouldCheckLicenseService;

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="clearanceService">License clearance holder.</param>
        /// <param name="shouldCheckLicenseService">Sevice which can decide whether should check license.</param>
        protected BeforeLicenseCheckService(
            ILicenseClearanceService clearanceService,
            IShouldCheckLicenseService shouldCheckLicenseService)
        {
            _clearanceService = Check.NotNull(clearanceService, nameof(clearanceService));
            _shouldCheckLicenseService = Check.NotNull(shouldCheckLicenseService, nameof(shouldCheckLicenseService));
        }

        /// <summary>
        /// Validates if some operation can be executed with or without license validation.
        /// </summary>
        /// <typeparam name="TResult">Result type.</typeparam>
        /// <param name="shouldCheckLicense">Function which is executed when license should be checked.</param>
        /// <param name="shouldNotCheckLicense">Function which is executed when no license should be checked.</param>
        protected TResult Validate<TResult>(Func<TResult> shouldCheckLicense, Func<TResult> shouldNotCheckLicense)
        {
            // The license is checked only when the check is wanted and the request has no
            // clearance; clearance skips the check.
            if (_shouldCheckLicenseService.ShouldCheckLicense() && !_clearanceService.HasLicenseClearance())
            {
                return shouldCheckLicense();
            }
            return shouldNotCheckLicense();
        }

        /// <summary>
        /// Validates if some operation can be executed with or without license validation.
        /// </summary>
        /// <typeparam name="TResult">Result type.</typeparam>
        /// <param name="shouldCheckLicense">Function which is executed when license should be checked.</param>
        /// <param name="shouldNotCheckLicense">Function which is executed when no license should be checked.</param>
        /// <param name="featureFlags">Feature flags for current license check.</param>
        protected TResult Validate<TResult>(
            Func<TResult> shouldCheckLicense,
            Func<TResult> shouldNotCheckLicense,
            IDictionary<FeatureFlags, bool> featureFlags)
        {
            // Same rule as above, with the decision to check made from the given feature flags.
            if (_shouldCheckLicenseService.ShouldCheckLicense(featureFlags) && !_clearanceService.HasLicenseClearance())
            {
                return shouldCheckLicense();
            }
            return shouldNotCheckLicense();
        }
    }
}
