namespace Ralrevio.Framework.Settings;

/// <summary>
/// Global settings value provider providing shared setting valid for all users and tenants.
/// </summary>
public sealed class GlobalSettingsValueProvider : SettingsValueProvider
{
    /// <summary>
    /// Name of the provider.
    /// </summary>
    public const string ProviderName = "G";

    /// <inheritdoc/>
    public GlobalSettingsValueProvider(ISettingsStore settingsStore) : base(settingsStore)
    {
    }

    /// <inheritdoc/>
    public override string Name => ProviderName;

    /// <inheritdoc/>
    public override Task<T?> GetOrDefault<T>(string settingName) where T : default
        => SettingsStore.GetSetting<T?>(settingName, Name, null);
}
