/*
 * Keeps UI settings in one concurrent dictionary that holds both tenant and user entries. Each key
 * is built from the tenant id, the user id for user entries, and the settings name. Nothing is
 * persisted, and values live as long as this instance. InitializeAsync does no work, so
 * registering the store as IStoreInitializer adds no setup step.
 */
using System.Collections.Concurrent;

namespace Ralrevio.Framework.UiSettings;

internal class InMemoryStore : IUiSettingsStore, IStoreInitializer
{
    /// <summary>
    /// Keys ignore case, so "Theme" and "theme" address the same entry.
    /// </summary>
    private readonly ConcurrentDictionary<string, object> _settings = new(StringComparer.OrdinalIgnoreCase);

    public Task<object> GetTenantSettingsAsync(TenantId tenantId, string settingsName, CancellationToken cancellationToken = default)
    {
        _settings.TryGetValue(GetTenantSettingsKey(tenantId, settingsName), out var settings);
        // A missing key leaves settings null, and the endpoint handlers turn that into 204.
        return Task.FromResult(settings);
    }

    public Task SaveTenantSettingsAsync(TenantId tenantId, string settingsName, object settings, CancellationToken cancellationToken = default)
    {
        // The last write wins, and the whole stored object is replaced rather than merged.
        _settings.AddOrUpdate(GetTenantSettingsKey(tenantId, settingsName), settings, (_, _) => settings);
        return Task.CompletedTask;
    }

    public Task<object> GetUserSettingsAsync(TenantId tenantId, UserId userId, string settingsName, CancellationToken cancellationToken = default)
    {
        _settings.TryGetValue(GetUserSettingsKey(tenantId, userId, settingsName), out var settings);
        return Task.FromResult(settings);
    }

    public Task SaveUserSettingsAsync(TenantId tenantId, UserId userId, string settingsName, object settings, CancellationToken cancellationToken = default)
    {
        _settings.AddOrUpdate(GetUserSettingsKey(tenantId, userId, settingsName), settings, (_, _) => settings);
        return Task.CompletedTask;
    }

    public Task InitializeAsync(CancellationToken cancellationToken = default) => Task.CompletedTask;

    /// <summary>
    /// Tenant keys have two segments, for example "t1/Theme", while user keys have three, for
    /// example "t1/u1/Theme".
    /// </summary>
    private static string GetTenantSettingsKey(TenantId tenantId, string settingsName)
        => $"{tenantId}/{settingsName}";

    private static string GetUserSettingsKey(TenantId tenantId, UserId userId, string settingsName)
        => $"{tenantId}/{userId}/{settingsName}";
}
