namespace Ralrevio.Framework.Settings;

/// <summary>
/// Default value settings value provider providing default values for settings.
/// </summary>
public sealed class DefaultValueSettingsValueProvider : ISettingsValueProvider
{
    /// <summary>
    /// Name of the provider.
    /// </summary>
    public const string ProviderName = "D";

    /// <inheritdoc/>
    public string Name => ProviderName;

    /// <inheritdoc/>
    public Task<T> GetOrDefault<T>(string settingName) => Task.FromResult(default(T));
}
