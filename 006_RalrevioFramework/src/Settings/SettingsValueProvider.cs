namespace Ralrevio.Framework.Settings;

/// <inheritdoc/>
public abstract class SettingsValueProvider : ISettingsValueProvider
{
    /// <summary>
    /// Creates instance of <see cref="SettingsValueProvider"/>.
    /// </summary>
    /// <param name="settingsStore">Settings store.</param>
    protected SettingsValueProvider(ISettingsStore settingsStore)
    {
        // Every derived provider reads through this store and checks for null here, so a missing
        // store fails when the provider is constructed.
        SettingsStore = Check.NotNull(settingsStore, nameof(settingsStore));
    }

    /// <summary>
    /// Settings store.
    /// </summary>
    protected ISettingsStore SettingsStore { get; }

    /// <inheritdoc/>
    public abstract string Name { get; }

    /// <inheritdoc/>
    public abstract Task<T?> GetOrDefault<T>(string settingName);
}
