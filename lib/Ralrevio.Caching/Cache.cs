using System.Collections.Concurrent;

namespace Ralrevio.Caching;

/// <summary>
/// Thread-safe in-memory <see cref="ICache{TKey, TValue}"/>; values are kept for the cache's lifetime.
/// </summary>
public class Cache<TKey, TValue> : ICache<TKey, TValue> where TKey : notnull
{
    private readonly ConcurrentDictionary<TKey, Lazy<TValue>> _values = new();

    /// <inheritdoc />
    public TValue Get(TKey key, Func<TValue> valueFactory)
        => _values.GetOrAdd(key, _ => new Lazy<TValue>(valueFactory)).Value;
}
