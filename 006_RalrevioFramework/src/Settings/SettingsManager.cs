/*
 * Writes, reads and deletes a setting for a tenant user, user, tenant or global scope, each call
 * addressing one store entry by three parts: the setting name the name provider derives from T,
 * the scope's provider name constant, and a provider key. The key is the tenant and user ids
 * joined by an underscore for tenant-user scope (ids rendering as 5 and 7 give "5_7"), the id's
 * string for user or tenant scope, and null for global scope. These are the same parts the
 * matching value providers read back, so values written here are found by them. Setting a null
 * value deletes the entry instead of saving it.
 */
namespace Ralrevio.Framework.Settings;

/// <inheritdoc/>
public sealed class SettingsManager : ISettingsManager
{
    /// <summary>
    /// Turns T into the stored setting name, and every method goes through it, so registering a
    /// different name provider (type name versus full type name) changes the names values are saved
    /// and looked up under, and entries written under the old names are no longer reached.
    /// </summary>
    private readonly ISettingsNameProvider _nameProvider;
    /// <summary>
    /// Receives every get, save and delete; AddSettings registers an in-memory singleton by
    /// default, WithSettingsStore can replace it, and the value providers resolve the same
    /// ISettingsStore service.
    /// </summary>
    private readonly ISettingsStore _store;

    /// <summary>
    /// Creates instance of <see cref="SettingsManager"/>.
    /// </summary>
    /// <param name="nameProvider">Settings name provider.</param>
    /// <param name="store">Settings store.</param>
    public SettingsManager(ISettingsNameProvider nameProvider, ISettingsStore store)
    {
        _nameProvider = Check.NotNull(nameProvider, nameof(nameProvider));
        _store = Check.NotNull(store, nameof(store));
    }

    /// <inheritdoc />
    public Task<T?> GetForTenantUser<T>(TenantId tenantId, UserId userId, CancellationToken cancellationToken)
        => _store.GetSetting<T>(_nameProvider.GetName<T>(), TenantUserSettingsValueProvider.ProviderName, TenantUserSettingsValueProvider.GetProviderKey(tenantId, userId), cancellationToken);

    /// <inheritdoc />
    public Task SetForTenantUser<T>(TenantId tenantId, UserId userId, T value, CancellationToken cancellationToken)
         => value is null
            ? DeleteForTenantUser<T>(tenantId, userId, cancellationToken)
            : _store.SaveSetting<T>(_nameProvider.GetName<T>(), TenantUserSettingsValueProvider.ProviderName, TenantUserSettingsValueProvider.GetProviderKey(tenantId, userId), value, cancellationToken);

    /// <inheritdoc />
    public Task DeleteForTenantUser<T>(TenantId tenantId, UserId userId, CancellationToken cancellationToken)
        => _store.DeleteSetting(_nameProvider.GetName<T>(), TenantUserSettingsValueProvider.ProviderName, TenantUserSettingsValueProvider.GetProviderKey(tenantId, userId), cancellationToken);

    /// <inheritdoc />
    public Task<T?> GetForUser<T>(UserId userId, CancellationToken cancellationToken = default)
        => _store.GetSetting<T>(_nameProvider.GetName<T>(), UserSettingsValueProvider.ProviderName, userId.ToString(), cancellationToken);

    /// <inheritdoc />
    public Task SetForUser<T>(UserId userId, T value, CancellationToken cancellationToken = default)
        => value is null
            ? DeleteForUser<T>(userId, cancellationToken)
            : _store.SaveSetting(_nameProvider.GetName<T>(), UserSettingsValueProvider.ProviderName, userId.ToString(), value, cancellationToken);

    /// <inheritdoc />
    public Task DeleteForUser<T>(UserId userId, CancellationToken cancellationToken = default)
        => _store.DeleteSetting(_nameProvider.GetName<T>(), UserSettingsValueProvider.ProviderName, userId.ToString(), cancellationToken);

    /// <inheritdoc />
    public Task<T?> GetForTenant<T>(TenantId tenantId, CancellationToken cancellationToken = default)
        => _store.GetSetting<T>(_nameProvider.GetName<T>(), TenantSettingsValueProvider.ProviderName, tenantId.ToString(), cancellationToken);

    /// <inheritdoc />
    public Task SetForTenant<T>(TenantId tenantId, T value, CancellationToken cancellationToken = default)
        => value is null
            ? DeleteForTenant<T>(tenantId, cancellationToken)
            : _store.SaveSetting(_nameProvider.GetName<T>(), TenantSettingsValueProvider.ProviderName, tenantId.ToString(), value, cancellationToken);

    /// <inheritdoc />
    public Task DeleteForTenant<T>(TenantId tenantId, CancellationToken cancellationToken = default)
        => _store.DeleteSetting(_nameProvider.GetName<T>(), TenantSettingsValueProvider.ProviderName, tenantId.ToString(), cancellationToken);

    /// <inheritdoc />
    public Task<T?> GetGlobal<T>(CancellationToken cancellationToken = default)
        => _store.GetSetting<T>(_nameProvider.GetName<T>(), GlobalSettingsValueProvider.ProviderName, null, cancellationToken);

    /// <inheritdoc />
    public Task SetGlobal<T>(T value, CancellationToken cancellationToken = default)
        => value is null
            ? DeleteGlobal<T>(cancellationToken)
            : _store.SaveSetting(_nameProvider.GetName<T>(), GlobalSettingsValueProvider.ProviderName, null, value, cancellationToken);

    /// <inheritdoc />
    public Task DeleteGlobal<T>(CancellationToken cancellationToken = default)
        => _store.DeleteSetting(_nameProvider.GetName<T>(), GlobalSettingsValueProvider.ProviderName, null, cancellationToken);
}
