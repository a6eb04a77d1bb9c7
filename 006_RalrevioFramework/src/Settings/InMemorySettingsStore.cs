/*
 * Keeps settings in a concurrent dictionary owned by this instance, keyed by provider name,
 * provider key and setting name. Each call completes synchronously, and the cancellation tokens
 * are not read.
 */
using System.Collections.Concurrent;

namespace Ralrevio.Framework.Settings;

/// <summary>
/// In-memory implementation of <see cref="ISettingsStore"/>. This implementation should not be used on production.
/// </summary>
public sealed class InMemorySettingsStore : ISettingsStore
{
    private readonly ConcurrentDictionary<string, object> _data = new();

    /// <inheritdoc/>
    public Task<T?> GetSetting<T>(string name, string providerName, string? providerKey, CancellationToken cancellationToken = default)
    {
        // A missing entry returns default(T). A stored value is cast to T, so reading with a type
        // other than the saved one throws InvalidCastException.
        if (_data.TryGetValue(CreateKey(name, providerName, providerKey), out var data) && data != null)
        {
            return Task.FromResult<T?>((T)data);
        }

        return Task.FromResult<T?>(default);
    }

    /// <inheritdoc/>
    public Task SaveSetting<T>(string name, string providerName, string? providerKey, T value, CancellationToken cancellationToken = default)
    {
        // Saving null removes the entry, so a later read returns default, the same as for a
        // setting that was never saved.
        if (value == null)
        {
            _data.TryRemove(CreateKey(name, providerName, providerKey), out _);
        }
        else
        {
            _data.AddOrUpdate(CreateKey(name, providerName, providerKey), value, (_, _) => value);
        }

        return Task.CompletedTask;
    }

    /// <inheritdoc/>
    public Task DeleteSetting(string name, string providerName, string? providerKey, CancellationToken cancellationToken = default)
    {
        _data.TryRemove(CreateKey(name, providerName, providerKey), out _);
        return Task.CompletedTask;
    }

    private static string CreateKey(string name, string providerName, string? providerKey)
    {
        // A null provider key becomes empty; provider "G" with name "Theme" gives "G::Theme". Keys
        // use the default case-sensitive comparison.
        return $"{providerName}:{providerKey}:{name}";
    }
}
