using Ralrevio.Framework.Multitenant;
using System.Threading;

namespace Ralrevio.Framework.Modules;

/// <summary>
/// Interface for providing data needed to validate add item entity.
/// </summary>
/// <typeparam name="TEntity">Entity type.</typeparam>
/// <typeparam name="TCreateInputDto">Create input dto type.</typeparam>
/// <typeparam name="TKey">Entity ID type.</typeparam>
public interface IAddItemEntityValidationContext<TEntity, TCreateInputDto, TKey>
    where TEntity : class, IEntity<TKey>
    where TCreateInputDto : class
{
    /// <summary>
    /// Tenant identifier.
    /// </summary>
    TenantId TenantId { get; }

    /// <summary>
    /// Create input dto.
    /// </summary>
    TCreateInputDto InputDto { get; }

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
