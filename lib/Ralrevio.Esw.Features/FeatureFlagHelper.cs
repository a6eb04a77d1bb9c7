using System.Security.Claims;

namespace Ralrevio.Esw.Features;

/// <summary>
/// Reads feature flags from a set of flags or from the user's claims.
/// </summary>
public static class FeatureFlagHelper
{
    /// <summary>
    /// Claim type holding the name of one enabled feature flag (one claim per flag).
    /// </summary>
    public const string FeatureFlagClaimType = "feature_flag";

    /// <summary>
    /// A flag is enabled when the user has a <see cref="FeatureFlagClaimType"/> claim with its name.
    /// </summary>
    public static bool IsFeatureEnabled(ClaimsPrincipal? user, FeatureFlags featureFlag)
        => user?.Claims.Any(c => c.Type == FeatureFlagClaimType
            && string.Equals(c.Value, featureFlag.ToString(), StringComparison.OrdinalIgnoreCase)) == true;

    /// <summary>
    /// A flag is enabled when the set holds it with the value <see langword="true"/>; a missing flag is disabled.
    /// </summary>
    public static bool IsFeatureEnabled(IDictionary<FeatureFlags, bool>? featureFlags, FeatureFlags featureFlag)
        => featureFlags != null && featureFlags.TryGetValue(featureFlag, out bool enabled) && enabled;
}
