namespace Ralrevio.Payrolls.Dto;

/// <summary>
/// Reprezentuje jednotlivý feature flag.
/// </summary>
public sealed class FeatureFlag
{
    /// <summary>
    /// Názov feature flagu.
    /// </summary>
    public string Name { get; set; } = string.Empty;

    /// <summary>
    /// Whether the feature flag is enabled.
    /// </summary>
    public bool Enabled { get; set; }
}
