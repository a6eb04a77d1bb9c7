using Ralrevio.Framework.Multitenant;
using System.Threading;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Interface for providing data needed to validate update item entity.
/// </summary>
/// <typeparam name="TEntity">Entity type.</typeparam>
/// <typeparam name="TUpdateInputDto">Update input dto type.</typeparam>
/// <typeparam name="TKey">Entity ID type.</typeparam>
public interface IUpdateItemEntityValidationContext<TEntity, TUpdateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TUpdateInputDto : class
{
    /// <summary>
    /// Entity ID.
    /// </summary>
    TKey EntityId { get; }

    /// <summary>
    /// Tenant identifier.
    /// </summary>
    TenantId TenantId { get; }

    /// <summary>
    /// Update input dto.
    /// </summary>
    TUpdateInputDto InputDto { get; }

    /// <summary>
    /// Entity.
    /// </summary>
    TEntity Entity { get; }

    /// <summary>
    /// Cancellation token.
    /// </summary>
    CancellationToken CancellationToken { get; }

    /// <summary>
    /// Additional context data.
    /// </summary>
    ModuleActionContextData Data { get; }

    /// <summary>
    /// Flag indicating whether the validationwas succeeded.
    /// <para>True, if all previous validations were successfull.</para>
    /// </summary>
    bool ValidationSucceeded { get; }
}
