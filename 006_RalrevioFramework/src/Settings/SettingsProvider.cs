/*
 * Resolves a setting's effective value by asking the configured value providers in turn and
 * returning the first non-null result, or default when none has one.
 */
namespace Ralrevio.Framework.Settings;

internal sealed class SettingsProvider : ISettingsProvider
{
    private readonly SettingsOptions _settingsOptions;
    private readonly IServiceProvider _serviceProvider;
    private readonly ISettingsNameProvider _nameProvider;

    public SettingsProvider(IOptions<SettingsOptions> settingsOptions, IServiceProvider serviceProvider, ISettingsNameProvider nameProvider)
    {
        _settingsOptions = settingsOptions.Value;
        _serviceProvider = Check.NotNull(serviceProvider, nameof(serviceProvider));
        _nameProvider = Check.NotNull(nameProvider, nameof(nameProvider));
    }

    public async Task<T?> GetOrDefault<T>()
    {
        string settingsName = _nameProvider.GetName<T>();

        foreach (var provider in GetValueProviders())
        {
            T? result = await provider.GetOrDefault<T>(settingsName);
            // Null means no value at this scope, so lookup falls through to the next provider.
            if (result is not null)
            {
                return result;
            }
        }

        return default;
    }

    /// <summary>
    /// Reversed, so later-registered providers win: by default tenant-user, then user, tenant,
    /// global, default value.
    /// </summary>
    private IEnumerable<ISettingsValueProvider> GetValueProviders()
        => _settingsOptions.ValueProviders.Reverse().Select(
            type => (ISettingsValueProvider)_serviceProvider.GetRequiredService(type));
}
