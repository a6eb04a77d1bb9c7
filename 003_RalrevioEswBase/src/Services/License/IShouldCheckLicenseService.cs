using Ralrevio.Esw.Features;
using System.Collections.Generic;

namespace Ralrevio.Esw.Base.Services.License
{
    /// <summary>
    /// Service determining whether license should be checked.
    /// </summary>
    public interface IShouldCheckLicenseService
    {
        /// <summary>
        /// Determines whether license should be checked for given application.
        /// </summary>
        /// <returns><see langword="true"/> if license should be checked; otherwise <see langword="false"/>.</returns>
        bool ShouldCheckLicense();

        /// <summary>
        /// Determines whether license should be checked for given application.
        /// </summary>
        /// <param name="featureFlags">Collection of feature flags.</param>
        /// <returns><see langword="true"/> if license should be checked; otherwise <see langword="false"/>.</returns>
        bool ShouldCheckLicense(IDictionary<FeatureFlags, bool> featureFlags);
    }
}
