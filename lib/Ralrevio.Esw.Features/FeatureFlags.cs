namespace Ralrevio.Esw.Features;

/// <summary>
/// Feature flags of a user or company.
/// </summary>
public enum FeatureFlags
{
    /// <summary>
    /// Licence without limits.
    /// </summary>
    UnlimitedLicense,

    /// <summary>
    /// Package with a limited number of users (projects licence).
    /// </summary>
    LimitedUsersPackage,
}
