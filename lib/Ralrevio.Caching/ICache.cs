namespace Ralrevio.Caching;

/// <summary>
/// Cache of values by key.
/// </summary>
/// <typeparam name="TKey">Key type.</typeparam>
/// <typeparam name="TValue">Value type.</typeparam>
public interface ICache<TKey, TValue> where TKey : notnull
{
    /// <summary>
    /// Returns the cached value for <paramref name="key"/>; on a miss the value is created by
    /// <paramref name="valueFactory"/> and kept.
    /// </summary>
    TValue Get(TKey key, Func<TValue> valueFactory);
}
