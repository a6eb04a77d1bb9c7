using Ralrevio.Framework.Multitenant;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Read-only repository.
/// </summary>
/// <typeparam name="TEntity">Entity class.</typeparam>
/// <typeparam name="TKey">Entity key.</typeparam>
public interface IReadOnlyRepository<TEntity, TKey>
    where TEntity : class, IEntity<TKey>
{
    /// <summary>
    /// Gets items.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>Items.</returns>
    Task<IQueryable<TEntity>> GetItemsAsync(TenantId tenantId, CancellationToken cancellationToken = default);

    /// <summary>
    /// Gets item by ID.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="id">Entity ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>Item.</returns>
    Task<TEntity?> GetItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default);

    /// <summary>
    /// Checks, whether the repository has data for specified tenant.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>
    /// <para><see langword="true"/> - if the repository has data for specified tenant.</para>
    /// <para><see langword="false"/> - if the repository hasn't data for specified tenant.</para>
    /// </returns>
    Task<bool> HasTenantDataAsync(TenantId tenantId, CancellationToken cancellationToken = default);
}
