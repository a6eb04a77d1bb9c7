/*
 * Stores values in an IDistributedCache as UTF-8 JSON bytes through System.Text.Json and reads
 * them back the same way, so a value must be read with a type its JSON fits.
 */
using System.Text.Json;
using Microsoft.Extensions.Caching.Distributed;

namespace Ralrevio.Utils;

/// <summary>
/// Typed access to <see cref="IDistributedCache"/>; values are stored as JSON.
/// </summary>
public static class DistributedCacheExtensions
{
    public static async Task<T?> GetAsync<T>(this IDistributedCache cache, string key, CancellationToken token = default)
    {
        byte[]? data = await cache.GetAsync(key, token);
        // A missing key returns default, e.g. null for classes or 0 for int.
        return data is null ? default : JsonSerializer.Deserialize<T>(data);
    }

    public static Task SetAsync<T>(
        this IDistributedCache cache,
        string key,
        T value,
        DistributedCacheEntryOptions options,
        CancellationToken token = default)
        => cache.SetAsync(key, JsonSerializer.SerializeToUtf8Bytes(value), options, token);
}
