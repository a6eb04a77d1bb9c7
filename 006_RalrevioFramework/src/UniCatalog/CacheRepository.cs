/*
 * Wraps an IRepository with a read-through distributed cache that holds each catalog's whole item
 * list, keyed per tenant and catalog. Only GetItemsAsync reads the cache, and only for catalogs
 * the options provider allows. Single-item reads and the tenant-catalog check always go straight
 * to the inner repository. Every write first completes on the inner repository and then removes
 * the cached list, so the next list read reloads it.
 */
using Ralrevio.Framework.Multitenant;
using Microsoft.Extensions.Caching.Distributed;

namespace Ralrevio.Framework.UniCatalog
{
    internal class CacheRepository : IRepository
    {
        private readonly IRepository _repository;
        private readonly IDistributedCache _cache;
        private readonly ICacheOptionsProvider _cacheOptionsProvider;

        public CacheRepository(IRepository repository, IDistributedCache cache, ICacheOptionsProvider cacheOptionsProvider)
        {
            _repository = repository;
            _cache = cache;
            _cacheOptionsProvider = cacheOptionsProvider;
        }

        public async Task AddItemAsync(
            TenantId tenantId,
            CatalogKey catalog,
            UniCatalogItem item,
            CancellationToken cancellationToken = default)
        {
            await _repository.AddItemAsync(tenantId, catalog, item, cancellationToken);
            // Invalidation follows the inner write; if the write throws, the cached list is left
            // as it was.
            await InvalidateCache(tenantId, catalog, cancellationToken);
        }

        public async Task BatchAddItemsAsync(
            TenantId tenantId,
            CatalogKey catalog,
            IEnumerable<UniCatalogItem> items,
            CancellationToken cancellationToken = default)
        {
            await _repository.BatchAddItemsAsync(tenantId, catalog, items, cancellationToken);
            await InvalidateCache(tenantId, catalog, cancellationToken);
        }

        public async Task<bool> DeleteItemAsync(
            TenantId tenantId,
            CatalogKey catalog,
            Guid id,
            CancellationToken cancellationToken = default)
        {
            bool result = await _repository.DeleteItemAsync(tenantId, catalog, id, cancellationToken);
            // The cache is cleared whatever boolean the inner delete returns.
            await InvalidateCache(tenantId, catalog, cancellationToken);

            return result;
        }

        public Task<UniCatalogItem?> GetItemAsync(
            TenantId tenantId,
            CatalogKey catalog,
            Guid id,
            CancellationToken cancellationToken = default)
            => _repository.GetItemAsync(tenantId, catalog, id, cancellationToken);

        public async Task<IQueryable<UniCatalogItem>> GetItemsAsync(
            TenantId tenantId,
            CatalogKey catalog,
            CancellationToken cancellationToken = default)
        {
            // Catalogs without registered cache options bypass the cache and return the inner
            // repository's queryable directly.
            if (!_cacheOptionsProvider.IsCacheAllowed(catalog))
            {
                return await _repository.GetItemsAsync(tenantId, catalog, cancellationToken);
            }

            string cacheKey = GetCacheKey(tenantId, catalog);
            IEnumerable<UniCatalogItem>? items = await _cache.GetAsync<IEnumerable<UniCatalogItem>>(cacheKey, cancellationToken);

            if (items is null)
            {
                // ToList materializes the query, so the concrete item list rather than a deferred
                // query is stored under the key with the catalog's entry options.
                items = (await _repository.GetItemsAsync(tenantId, catalog, cancellationToken)).ToList();
                await _cache.SetAsync(cacheKey, items, _cacheOptionsProvider.GetOptions(catalog), cancellationToken);
            }

            // Both cached and freshly loaded lists come back as in-memory queryables, so any
            // further query operators run in process rather than against the inner store.
            return items.AsQueryable();
        }

        public async Task<bool> UpdateItemAsync(
            TenantId tenantId,
            CatalogKey catalog,
            Guid id,
            UniCatalogItem item,
            CancellationToken cancellationToken = default)
        {
            bool result = await _repository.UpdateItemAsync(tenantId, catalog, id, item, cancellationToken);
            await InvalidateCache(tenantId, catalog, cancellationToken);

            return result;
        }

        public Task<bool> HasTenantCatalogAsync(
            TenantId tenantId,
            CatalogKey catalog,
            CancellationToken cancellationToken = default)
            => _repository.HasTenantCatalogAsync(tenantId, catalog, cancellationToken);

        /// <summary>
        /// Example: a tenant id whose string form is 42 and the catalog key "products" (uppercased
        /// by CatalogKey) give "unicatalog:42:PRODUCTS".
        /// </summary>
        private static string GetCacheKey(TenantId tenantId, CatalogKey catalog) => $"unicatalog:{tenantId}:{catalog.Key}";

        /// <summary>
        /// Skips removal for non-cacheable catalogs, since nothing was stored for them under this
        /// key.
        /// </summary>
        private async Task InvalidateCache(TenantId tenantId, CatalogKey catalog, CancellationToken cancellationToken)
        {
            if (_cacheOptionsProvider.IsCacheAllowed(catalog))
            {
                await _cache.RemoveAsync(GetCacheKey(tenantId, catalog), cancellationToken);
            }
        }
    }
}
