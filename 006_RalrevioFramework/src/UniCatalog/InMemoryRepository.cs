/*
 * Keeps catalog items in a concurrent dictionary whose keys are "tenant/catalog/id" strings
 * compared case-insensitively. Every write stamps the item with the tenant and catalog first,
 * because the list and existence queries scan values and filter on those fields, not on the key.
 * Store initialization does nothing, and the data lives only as long as this instance.
 */
using System.Collections.Concurrent;

namespace Ralrevio.Framework.UniCatalog
{
    internal class InMemoryRepository : IRepository, IStoreInitializer
    {
        public Task AddItemAsync(TenantId tenantId, CatalogKey catalog, UniCatalogItem item, CancellationToken cancellationToken = default)
        {
            item.TenantId = tenantId;
            item.CatalogKey = catalog;

            // TryAdd leaves an existing entry with the same key untouched and does not throw.
            _data.TryAdd(GetKey(tenantId, catalog, item.Id), item);

            return Task.CompletedTask;
        }

        public Task<bool> DeleteItemAsync(TenantId tenantId, CatalogKey catalog, Guid id, CancellationToken cancellationToken = default)
        {
            // Returns false when the key is absent, which the endpoint turns into 404.
            return Task.FromResult(_data.TryRemove(GetKey(tenantId, catalog, id), out _));
        }

        public Task<UniCatalogItem?> GetItemAsync(TenantId tenantId, CatalogKey catalog, Guid id, CancellationToken cancellationToken = default)
        {

            if (_data.TryGetValue(GetKey(tenantId, catalog, id), out UniCatalogItem? value))
            {
                return Task.FromResult<UniCatalogItem?>(value);
            }

            return Task.FromResult<UniCatalogItem?>(null);
        }

        public Task<IQueryable<UniCatalogItem>> GetItemsAsync(TenantId tenantId, CatalogKey catalog, CancellationToken cancellationToken = default)
        {
            // Scans every stored value, so its cost grows with the whole store rather than with
            // one catalog.
            return Task.FromResult(_data.Values
                .Where(i => i.TenantId == tenantId && (CatalogKey)i.CatalogKey == catalog)
                .AsQueryable());
        }

        public Task<bool> UpdateItemAsync(TenantId tenantId, CatalogKey catalog, Guid id, UniCatalogItem item, CancellationToken cancellationToken = default)
        {
            string key = GetKey(tenantId, catalog, id);
            // TryUpdate swaps the item only if the entry still holds oldValue. If another write
            // replaced it after this lookup, the call returns false.
            if (_data.TryGetValue(key, out UniCatalogItem? oldValue))
            {
                item.TenantId = tenantId;
                item.CatalogKey = catalog;
                return Task.FromResult(_data.TryUpdate(key, item, oldValue));
            }

            return Task.FromResult(false);
        }

        /// <inheritdoc />
        public async Task BatchAddItemsAsync(
            TenantId tenantId,
            CatalogKey catalog,
            IEnumerable<UniCatalogItem> items,
            CancellationToken cancellationToken = default)
        {
            // Items are stamped here as well as in AddItemAsync, which stamps them again.
            foreach (var item in items)
            {
                item.CatalogKey = catalog;
                item.TenantId = tenantId;

                await AddItemAsync(tenantId, catalog, item, cancellationToken);
            }
        }

        /// <inheritdoc/>
        public Task<bool> HasTenantCatalogAsync(TenantId tenantId, CatalogKey catalog, CancellationToken cancellationToken = default)
        {
            return Task.FromResult(_data.Values.Any(i => i.TenantId == tenantId && (CatalogKey)i.CatalogKey == catalog));
        }

        public Task InitializeAsync(CancellationToken cancellationToken = default)
        {
            return Task.CompletedTask;
        }

        /// <summary>
        /// Builds the key from the string forms of the values, for example "t1/colors/" followed by
        /// the Guid.
        /// </summary>
        private static string GetKey(TenantId tenantId, CatalogKey catalog, Guid id) => $"{tenantId}/{catalog}/{id}";

        /// <summary>
        /// Because of OrdinalIgnoreCase, "T1/Colors/…" and "t1/colors/…" address the same entry.
        /// </summary>
        private readonly ConcurrentDictionary<string, UniCatalogItem> _data = new(StringComparer.OrdinalIgnoreCase);
    }
}
