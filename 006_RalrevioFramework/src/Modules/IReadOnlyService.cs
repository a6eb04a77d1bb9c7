using Ralrevio.Framework.Multitenant;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Read-only service.
/// </summary>
/// <typeparam name="TEntity">Entity class.</typeparam>
/// <typeparam name="TEntityDto">Entity dto class.</typeparam>
/// <typeparam name="TKey">Entity key.</typeparam>
public interface IReadOnlyService<TEntity, TEntityDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TEntityDto : class
{
    /// <summary>
    /// Gets item by ID.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="id">Item ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>Item.</returns>
    Task<TEntityDto?> GetItemAsync(TenantId tenantId, TKey id, CancellationToken cancellationToken = default);

    /// <summary>
    /// Gets items.
    /// </summary>
    /// <param name="tenantId">Tenant ID.</param>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>Items.</returns>
    Task<IQueryable<TEntityDto>> GetItemsAsync(TenantId tenantId, CancellationToken cancellationToken = default);
}
