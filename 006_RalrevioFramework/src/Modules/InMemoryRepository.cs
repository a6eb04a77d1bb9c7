/*
 * Keeps entities in a process-wide concurrent dictionary keyed by tenant and id, and serves both
 * the read and write repository contracts. Each closed TEntity/TKey pair has its own static
 * dictionary, so every instance for that pair sees the same data. Adds fill in a missing key by
 * generating one, while updates and deletes go through the composite key. List queries filter
 * stored values by their TenantId property. Key types are limited to Guid, string, int and long.
 */
using System.Collections.Concurrent;
using Ralrevio.Framework.Multitenant;

namespace Ralrevio.Framework.Modules;

public class InMemoryRepository<TEntity, TKey> : IReadOnlyRepository<TEntity, TKey>, IWriteOnlyRepository<TEntity, TKey> where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// The case-insensitive comparison means string ids that differ only in letter case, such as
    /// "Abc" and "abc" under one tenant, map to the same entry.
    /// </summary>
    private static readonly ConcurrentDictionary<string, TEntity> _data = new(StringComparer.OrdinalIgnoreCase);

    public InMemoryRepository()
    {
        var type = typeof(TKey);
        // Checking here makes an unsupported key type fail when the repository is constructed, so
        // the fallback arms of the generation and emptiness switches are not reached through an
        // instance.
        if (type != typeof(Guid) && type != typeof(string) && type != typeof(int) && type != typeof(long))
        {
            throw new ArgumentException($"Type {type.Name} is not supported as key type. Supported types for key are Guid, string, int and long.");
        }
    }

    public Task AddItemAsync(TenantId tenantId, TEntity item, CancellationToken cancellationToken = default)
    {
        // Null, Guid.Empty, 0, 0L and null-or-empty strings all count as missing, which triggers
        // generation.
        var generated = IsEmptyKey(item!.Id!);
        if (generated)
        {
            item.Id = GenerateId();
        }

        // The tenant comes from the argument and overrides any value already on the item, so the
        // stored TenantId matches the tenant part of the key.
        item.TenantId = tenantId;
        // TryAdd leaves an existing item for the same tenant and id in place; a generated id
        // that is already taken is generated again until it is free.
        while (!_data.TryAdd(GetKey(tenantId, item.Id!), item) && generated)
        {
            item.Id = GenerateId();
        }
        return Task.CompletedTask;
    }

    public async Task BatchAddItemsAsync(TenantId tenantId, IEnumerable<TEntity> items, CancellationToken cancellationToken = default)
    {
        foreach (var item in items)
        {
            // Items are added one after another under AddItemAsync's rules. Earlier items stay
            // stored if a later one throws.
            await AddItemAsync(tenantId, item, cancellationToken);
        }
    }

    /// <summary>
    /// Returns true only when an entry for this tenant and id existed and was removed.
    /// </summary>
    public Task<bool> DeleteItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default)
        => Task.FromResult(_data.TryRemove(GetKey(tenantId, id), out _));

    public Task<TEntity?> GetItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default)
    {
        _data.TryGetValue(GetKey(tenantId, id), out var item);
        return Task.FromResult(item);
    }

    /// <summary>
    /// Filters on each value's TenantId rather than on the key. The result is an in-memory query
    /// over a copy of the values.
    /// </summary>
    public Task<IQueryable<TEntity>> GetItemsAsync(TenantId tenantId, CancellationToken cancellationToken = default)
        => Task.FromResult(_data.Values.Where(i => i.TenantId == tenantId).AsQueryable());

    public Task<bool> HasTenantDataAsync(TenantId tenantId, CancellationToken cancellationToken = default)
        => Task.FromResult(_data.Values.Any(i => i.TenantId == tenantId));

    public Task<bool> UpdateItemAsync(TenantId tenantId, TKey id, TEntity item, CancellationToken cancellationToken = default)
    {
        var key = GetKey(tenantId, id);
        // Only an existing entry can be updated; the id and tenant from the arguments are written
        // onto the new item before it replaces the old one.
        if (_data.TryGetValue(key, out var oldItem))
        {
            item.Id = id;
            item.TenantId = tenantId;
            // TryUpdate compares against the item just read, so it returns false if another caller
            // replaced or removed the entry in between.
            return Task.FromResult(_data.TryUpdate(key, item, oldItem));
        }

        return Task.FromResult(false);
    }

    /// <summary>
    /// The tenant's string form, a slash, then the id; combined with the case-insensitive comparer,
    /// this is the identity of a stored entry.
    /// </summary>
    private static string GetKey(TenantId tenantId, TKey id) => $"{tenantId}/{id}";

    private static TKey GenerateId()
        => typeof(TKey) switch
        {
            var t when t == typeof(Guid) => (TKey)(object)Guid.NewGuid(),
            var t when t == typeof(int) => (TKey)(object)GenerateIntId(),
            var t when t == typeof(long) => (TKey)(object)(long)GenerateIntId(),
            var t when t == typeof(string) => (TKey)(object)Guid.NewGuid().ToString(),
            _ => throw new NotSupportedException(),
        };

    /// <summary>
    /// Returns the milliseconds elapsed since midnight in local time, at most 86,399,999, which
    /// fits in an int; for example, 01:02:03.004 gives 3,723,004. The one-millisecond pause spaces
    /// successive calls apart so that they read later clock values.
    /// </summary>
    private static int GenerateIntId()
    {
        var now = DateTime.Now;
        var idDate = DateTime.MinValue.AddHours(now.Hour).AddMinutes(now.Minute).AddSeconds(now.Second).AddMilliseconds(now.Millisecond);

        Thread.Sleep(1);
        return (int)(idDate.Ticks / TimeSpan.TicksPerMillisecond);
    }

    private static bool IsEmptyKey(TKey id)
        => id is null
           || typeof(TKey) switch
           {
               var t when t == typeof(Guid) => id.Equals(Guid.Empty),
               var t when t == typeof(int) => id.Equals(0),
               var t when t == typeof(long) => id.Equals(0L),
               var t when t == typeof(string) => string.IsNullOrEmpty(id.ToString()),
               _ => throw new NotSupportedException(),
           };
}
