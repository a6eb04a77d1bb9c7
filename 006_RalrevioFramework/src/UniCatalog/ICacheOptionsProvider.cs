using Microsoft.Extensions.Caching.Distributed;

namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Provides cache options for catalog.
/// </summary>
internal interface ICacheOptionsProvider
{
    /// <summary>
    /// Gets cache options.
    /// </summary>
    /// <param name="catalogKey">Catalog key.</param>
    /// <returns>Cache options.</returns>
    DistributedCacheEntryOptions GetOptions(CatalogKey catalogKey);

    /// <summary>
    /// Checks, whether the cache is allowed for the catalog or not.
    /// </summary>
    /// <param name="catalogKey">Catalog key.</param>
    /// <returns>
    /// <para><see langword="true" /> if cache is allowed (and should be used); otherwise <see langword="false" />.</para>
    /// </returns>
    bool IsCacheAllowed(CatalogKey catalogKey);
}
