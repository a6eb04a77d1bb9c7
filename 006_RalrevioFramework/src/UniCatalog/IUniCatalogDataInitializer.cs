namespace Ralrevio.Framework.UniCatalog
{
    /// <summary>
    /// Represents an object that used for initializing data into a store.
    /// </summary>
    public interface IUniCatalogDataInitializer
    {
        /// <summary>
        /// Initializes data.
        /// </summary>
        /// <param name="tenantId">The tenant identifier.</param>
        /// <param name="catalog">The catalog.</param>
        /// <param name="repository">The store repository.</param>
        /// <param name="httpContext">The <see cref="HttpContext"/>.</param>
        /// <param name="cancellationToken">
        /// The <see cref="CancellationToken"/> to observe while waiting for the task to complete.
        /// </param>
        Task InitializeAsync(TenantId tenantId, CatalogKey catalog, IRepository repository, HttpContext httpContext, CancellationToken cancellationToken);

        /// <summary>
        /// Empty initializer.
        /// </summary>
        internal static IUniCatalogDataInitializer Empty { get; }

        /// <summary>
        /// Returns initializer which as a data factory uses specific delegate.
        /// </summary>
        /// <param name="dataFactory">The data factory.</param>
        internal static IUniCatalogDataInitializer Inline(Func<TenantId, CatalogKey, HttpContext, Task<IEnumerable<UniCatalogItem>>> dataFactory)
            => new InlineInitializer(dataFactory);

        /// <summary>
        /// Does nothing, so a catalog with no seed data stays empty.
        /// </summary>
        private class EmptyInitializer : IUniCatalogDataInitializer
        {
            public Task InitializeAsync(TenantId tenantId, CatalogKey catalog, IRepository repository, HttpContext httpContext, CancellationToken cancellationToken)
                => Task.CompletedTask;
        }

        private class InlineInitializer(Func<TenantId, CatalogKey, HttpContext, Task<IEnumerable<UniCatalogItem>>> dataFactory) : IUniCatalogDataInitializer
        {
            private readonly Func<TenantId, CatalogKey, HttpContext, Task<IEnumerable<UniCatalogItem>>> _dataFactory = dataFactory;

            public async Task InitializeAsync(TenantId tenantId, CatalogKey catalog, IRepository repository, HttpContext httpContext, CancellationToken cancellationToken)
            {
                // The factory runs on each call; whether it runs only once depends on the caller
                // checking the store first.
                var data = await _dataFactory(tenantId, catalog, httpContext);

                // Duplicate ids within the data are dropped silently by AddItemAsync in the
                // in-memory store.
                await repository.BatchAddItemsAsync(tenantId, catalog, data, cancellationToken);
            }
        }

        /// <summary>
        /// The static constructor sets Empty before the first use of any static member of this
        /// interface.
        /// </summary>
        static IUniCatalogDataInitializer()
        {
            Empty = new EmptyInitializer();
        }
    }
}
