using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// Tenant settings.
/// </summary>
public sealed class TenantSettingsValueProvider : SettingsValueProvider
{
    /// <summary>
    /// Provider name.
    /// </summary>
    public const string ProviderName = "T";

    /// <summary>
    /// Read on every lookup rather than captured, so the tenant in scope at the moment of the call
    /// is used.
    /// </summary>
    private readonly ICurrentTenant _currentTenant;

    /// <summary>
    /// Creates instance of <see cref="TenantSettingsValueProvider"/>.
    /// </summary>
    /// <param name="settingsStore">Settings store.</param>
    /// <param name="currentTenant">Current tenant.</param>
    public TenantSettingsValueProvider(ISettingsStore settingsStore, ICurrentTenant currentTenant)
        : base(settingsStore)
    {
        // The null check runs when the provider is constructed, not when a value is first read.
        _currentTenant = Check.NotNull(currentTenant, nameof(currentTenant));
    }

    /// <inheritdoc/>
    public override string Name => ProviderName;

    /// <inheritdoc/>
    public override Task<T?> GetOrDefault<T>(string settingName) where T : default
        => _currentTenant.IsEmpty
            ? Task.FromResult(default(T))
            : SettingsStore.GetSetting<T>(settingName, Name, _currentTenant.TenantId.ToString());
}
