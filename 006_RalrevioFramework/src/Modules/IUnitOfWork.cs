using System.Threading;
using System.Threading.Tasks;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Unit of work pattern.
/// </summary>
/// <typeparam name="TEntity">Entity class.</typeparam>
public interface IUnitOfWork<TEntity>
    where TEntity : class, IEntity
{
    /// <summary>
    /// Saves all changes made in this context to the database.
    /// </summary>
    /// <param name="cancellationToken">Cancellation token.</param>
    /// <returns>Number of state entries written to the database.</returns>
    Task<int> SaveChangesAsync(CancellationToken cancellationToken = default);
}
