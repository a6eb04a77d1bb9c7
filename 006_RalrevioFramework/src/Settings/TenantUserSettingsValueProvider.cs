using Ralrevio.Framework.Identity;
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// Tenant user settings.
/// </summary>
public sealed class TenantUserSettingsValueProvider : SettingsValueProvider
{
    /// <summary>
    /// Provider name.
    /// </summary>
    public const string ProviderName = "TU";

    private readonly ICurrentUser _currentUser;
    private readonly ICurrentTenant _currentTenant;

    /// <summary>
    /// Creates instance of <see cref="TenantUserSettingsValueProvider"/>.
    /// </summary>
    /// <param name="settingsStore">Settings store.</param>
    /// <param name="currentTenant">Current tenant.</param>
    /// <param name="currentUser">Current user.</param>
    public TenantUserSettingsValueProvider(
        ISettingsStore settingsStore,
        ICurrentTenant currentTenant,
        ICurrentUser currentUser) : base(settingsStore)
    {
        _currentTenant = Check.NotNull(currentTenant, nameof(currentTenant));
        _currentUser = Check.NotNull(currentUser, nameof(currentUser));
    }

    /// <inheritdoc/>
    public override string Name => ProviderName;

    /// <inheritdoc/>
    public override Task<T?> GetOrDefault<T>(string settingName) where T : default
        => _currentUser.Id == UserId.Empty || _currentTenant.IsEmpty
            ? Task.FromResult(default(T))
            : SettingsStore.GetSetting<T>(settingName, Name, GetProviderKey(_currentTenant.TenantId, _currentUser.Id));

    /// <summary>
    /// Builds tenant user setting provider key.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="userId">User ID.</param>
    public static string GetProviderKey(TenantId tenantId, UserId userId) => $"{tenantId}_{userId}";
}
