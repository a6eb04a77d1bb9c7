using Ralrevio.Framework.Multitenant;
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Write-only repository.
/// </summary>
/// <typeparam name="TEntity">Entity class.</typeparam>
/// <typeparam name="TKey">Entity key.</typeparam>
/// <remarks>Does not save changes to data source. To save changes must use some unit of work.</remarks>
public interface IWriteOnlyRepository<TEntity, TKey>
    where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// Adds (asynchronously) item to data source.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="item">Item.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task AddItemAsync(TenantId tenantId, TEntity item, CancellationToken cancellationToken = default);

    /// <summary>
    /// Updates (asynchronously) item in data source.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="item">Item.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns><c>True</c> if item were updated; otherwise <c>false</c>.</returns>
    Task<bool> UpdateItemAsync(TenantId tenantId, TKey id, TEntity item, CancellationToken cancellationToken = default);

    /// <summary>
    /// Deletes (asynchronously) item from data source.
    /// </summary>
    /// <param name="tenantId">Tenant Id.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns><c>True</c> if item were deleted; otherwise <c>false</c>.</returns>
    Task<bool> DeleteItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default);

    /// <summary>
    /// Adds (asynchronously) items to data source.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="items">Items.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    Task BatchAddItemsAsync(TenantId tenantId, IEnumerable<TEntity> items, CancellationToken cancellationToken = default);
}
