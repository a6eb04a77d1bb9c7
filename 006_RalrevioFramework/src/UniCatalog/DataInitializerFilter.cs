using Ralrevio.Framework.Multitenant;
using Microsoft.Extensions.Caching.Memory;

namespace Ralrevio.Framework.UniCatalog
{
    /// <summary>
    /// Filter which checks if data for actual tenant exists.
    /// If not, data initializer will be invoked.
    /// </summary>
    internal class DataInitializerFilter : IEndpointFilter
    {
        private readonly Func<CatalogKey, IUniCatalogDataInitializer> _dataInitializerFactory;
        private readonly IRepository _repository;
        private readonly IMemoryCache _memoryCache;

        /// <summary>
        /// Create instance of <see cref="DataInitializerFilter"/>.
        /// </summary>
        /// <param name="dataInitializerFactory">Factory for creating apropriate instance of <see cref="IUniCatalogDataInitializer"/>.</param>
        /// <param name="repositoryFactory">UniCatalog repository.</param>
        /// <param name="memoryCache">In memory cache used for cache of checking result.</param>
        public DataInitializerFilter(
            Func<CatalogKey, IUniCatalogDataInitializer> dataInitializerFactory,
            Func<IRepository> repositoryFactory,
            IMemoryCache memoryCache)
        {
            _dataInitializerFactory = dataInitializerFactory;
            _repository = repositoryFactory();
            _memoryCache = memoryCache;
        }

        /// <inheritdoc/>
        public async ValueTask<object?> InvokeAsync(EndpointFilterInvocationContext context, EndpointFilterDelegate next)
        {
            CurrentUniCatalogInfo info = context.HttpContext.Features.Get<CurrentUniCatalogInfo>()!;

            await _memoryCache.GetOrCreateAsync(
                GetKey(info.TenantId, info.CatalogKey),
                async cacheEntry => await CheckAndInitData(cacheEntry, context, info.CatalogKey, info.TenantId));

            return await next(context);

        }

        private async Task<bool> CheckAndInitData(ICacheEntry cacheEntry, EndpointFilterInvocationContext context, CatalogKey catalog, TenantId tenantId)
        {
            bool haveData = await _repository.HasTenantCatalogAsync(tenantId, catalog, context.HttpContext.RequestAborted);
            if (!haveData)
            {
                IUniCatalogDataInitializer dataInitializer = _dataInitializerFactory(catalog);

                await dataInitializer.InitializeAsync(
                    tenantId,
                    catalog,
                    _repository,
                    context.HttpContext,
                    context.HttpContext.RequestAborted);
            }

            // Set sliding expiration to 14 days.
            cacheEntry.SlidingExpiration = TimeSpan.FromDays(14);
            return true;
        }

        private static string GetKey(TenantId tenantId, CatalogKey catalogKey) => $"{tenantId}/{catalogKey}";
    }
}
