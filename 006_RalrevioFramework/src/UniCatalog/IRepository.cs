using Ralrevio.Framework.Multitenant;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.UniCatalog;

/// <summary>
/// Uni catalog repository.
/// </summary>
public interface IRepository
{
    /// <summary>
    /// Gets (asynchronously) items from catalog identified by <paramref name="catalog"/>.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="catalog">Catalog identification.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task<IQueryable<UniCatalogItem>> GetItemsAsync(TenantId tenantId, CatalogKey catalog, CancellationToken cancellationToken = default);

    /// <summary>
    /// Gets (asynchronously) catalog item identified by <paramref name="id"/> .
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="catalog">Catalog identification.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>Found item (completed task result).</returns>
    Task<UniCatalogItem?> GetItemAsync(TenantId tenantId, CatalogKey catalog, Guid id, CancellationToken cancellationToken = default);

    /// <summary>
    /// Adds (asynchronously) item to catalog <paramref name="catalog"/>.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="item">Item to add.</param>
    /// <param name="catalog">Catalog identification.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task AddItemAsync(TenantId tenantId, CatalogKey catalog, UniCatalogItem item, CancellationToken cancellationToken = default);

    /// <summary>
    /// Updates (asynchronously) item in catalog <paramref name="catalog"/>.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="catalog">Catalog identification.</param>
    /// <param name="id">Item's ID.</param>
    /// <param name="item">Item to update.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task<bool> UpdateItemAsync(TenantId tenantId, CatalogKey catalog, Guid id, UniCatalogItem item, CancellationToken cancellationToken = default);

    /// <summary>
    /// Deletes (asynchronously) item from catalog <paramref name="catalog"/>.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="catalog">Catalog identification.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task<bool> DeleteItemAsync(TenantId tenantId, CatalogKey catalog, Guid id, CancellationToken cancellationToken = default);

    /// <summary>
    /// Add (asynchronously) items to catalog <paramref name="catalog"/>.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="catalog">Catalog identification.</param>
    /// <param name="items">Items to add.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task BatchAddItemsAsync(TenantId tenantId, CatalogKey catalog, IEnumerable<UniCatalogItem> items, CancellationToken cancellationToken = default);

    /// <summary>
    /// Check, whether the catalog has items for specified tenant.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="catalog">Catalog identification.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>
    /// <para><see langword="true"/> - when the catalog has items for specified tenant,</para>
    /// <para><see langword="false"/> - when the catalog hasn't items for specified tenant.</para>
    /// </returns>
    Task<bool> HasTenantCatalogAsync(TenantId tenantId, CatalogKey catalog, CancellationToken cancellationToken = default);
}
